' Launcher window that checks licensing, shows registration, license and news panels, and starts
' companion programs. The constructor reads the command-line switches and creates the licensing
' object. Load then either stores product levels and closes at once (hidden mode), or builds the
' online-content object, makes sure the main executable has run once, and finds the companion
' program's path. The timer then drives the deferred work: a full panel rebuild, a one-time
' registration dialog, and news polling. The pending flags, the prospect flags logged at close,
' and the slowest timed step are shared by all these handlers.
#Region "Imports"
Imports System.Runtime.InteropServices
Imports System.Threading
#End Region

''' <summary>
''' One instance owns one clsNDLicensing object and passes it to every dialog it opens, so each
''' dialog works against the same licensing state.
''' </summary>
Public Class frmWelcomeScreen

#Region "Constants"
    ''' <summary>
    ''' Opened by HandleManageRegistration only when HaveRegistrationInformation(True) succeeds,
    ''' meaning the registration is complete.
    ''' </summary>
    Public Const URL_MANAGE_SOLOSERVER As String = "https://www.vendor.example/solo/customers/Default.aspx"
    ''' <summary>
    ''' Opened by lblManageLicense_Click when the activation level is Evaluation or
    ''' EvaluationExpired.
    ''' </summary>
    Public Const URL_PURCHASE_CALDENEX As String = "http://www.product.example/order/"

    ''' <summary>
    ''' Opened by btnInfinity_Click only when m_InfinityPath is empty, that is, when no existing
    ''' companion executable was found at load.
    ''' </summary>
    Public Const URL_NSINFINITY As String = "http://www.product.example/infinity/"
    Public Const URL_HELP As String = "http://www.product.example/documentation/"
    Public Const URL_TUTORIALS As String = "http://www.product.example/documentation/"
    Public Const URL_SUPPORT As String = "http://www.product.example/support/"

    'Hard coded version number for when a clean installer has been created.
    Private Const VERSION_INTERNALVERSION As Integer = -1
    ''' <summary>
    ''' All three are passed unchanged to the clsNDOnlineContent constructor in Load, and nothing
    ''' else in this class reads them.
    ''' </summary>
    Private Const VERSION_BUILD As Integer = -1
    Private Const VERSION_BETA As Integer = 0

    ''' <summary>
    ''' Matched by GetCommandLine against each argument after the program path, after lowercasing
    ''' the argument.
    ''' </summary>
    Private Const COMMANDLINE_HIDDEN As String = "hidden"

    Private Const COMMANDLINE_MANAGE As String = "manage"
    ''' <summary>
    ''' ndmode shows btnClearRegistration and reports in lblStatus any timed step that took more
    ''' than 2.0 seconds.
    ''' </summary>
    Private Const COMMANDLINE_NDMODE As String = "ndmode"

    ''' <summary>
    ''' Per-user location of the marker value that VerifyCaldeNexHasBeenRun reads and writes to
    ''' decide whether the first run has happened.
    ''' </summary>
    Private Const REGISTRY_KEY_USEROPTIONS As clsNDRegistry.RegistryKeyEnum = clsNDRegistry.RegistryKeyEnum.CurrentUser
    Private Const REGISTRY_SUBKEY_USEROPTIONS As String = "SOFTWARE\GallaVan, Inc.\UserOptions"
    Private Const REGISTRY_SUBKEY_USEROPTIONS_NSINITIALLAUNCH As String = "NSInitialLaunch"

    ''' <summary>
    ''' Application name, section and key passed to the Visual Basic GetSetting helper in Load to
    ''' read the companion program's stored executable path.
    ''' </summary>
    Private Const NSINFINITY_PROGRAM_NAME As String = "NSInfinity"
    Private Const NSINFINITY_REGISTRY_SETTINGS As String = "Settings"
    Private Const NSINFINITY_REGISTRYSETTING_APPLICATION_PATH As String = "Application Path"

#End Region

#Region "Private Member Variables"
    ''' <summary>
    ''' Created in the constructor and never replaced. Every dialog this form opens receives this
    ''' same object.
    ''' </summary>
    Private m_Licensing As clsNDLicensing
    ''' <summary>
    ''' Remains Nothing in hidden mode, or when Load throws before it is constructed.
    ''' UpdateDisplay_News and the news click handlers check for Nothing before using it.
    ''' </summary>
    Private m_OnlineContent As clsNDOnlineContent
    Private m_NDMode As Boolean = False
    Private m_HiddenMode As Boolean = False
    Private m_ManageRequested As Boolean = False

    ''' <summary>
    ''' An empty value means there is no usable companion executable. Load clears a stored path
    ''' whose file does not exist, and both btnInfinity's caption and its click action branch on
    ''' this value.
    ''' </summary>
    Private m_InfinityPath As String = ""

    ''' <summary>
    ''' Set by Load so that the first timer tick builds the panels. UpdateDisplay clears it, and
    ''' sets it again after the command-line activation dialog so the next tick shows the result.
    ''' </summary>
    Private m_PendingDisplayUpdate As Boolean = False
    ''' <summary>
    ''' Re-entrancy guard. A call to UpdateDisplay made while another is still running skips the
    ''' whole body and returns True.
    ''' </summary>
    Private m_UpdatingDisplay As Boolean = False
    ''' <summary>
    ''' Starts True so that ticks keep polling for news. UpdateDisplay_News clears it once an item
    ''' arrives or when the content object is Nothing.
    ''' </summary>
    Private m_PendingNewsUpdate As Boolean = True
    ''' <summary>
    ''' Armed by UpdateDisplay_Licenses when the level is Unset. m_AutoDisplayedRegistration ensures
    ''' the timer opens the registration dialog on its own only once.
    ''' </summary>
    Private m_PendingAutoDisplayRegistration As Boolean = False
    Private m_AutoDisplayedRegistration As Boolean = False
    ''' <summary>
    ''' Limits the maintenance-expired or invalid-license message box to one appearance per form
    ''' instance. Once set, it also blocks the activation dialog requested by the manage switch.
    ''' </summary>
    Private m_DisplayedProblemMessage As Boolean = False

    ''' <summary>
    ''' Offset from the form's top-left corner to the cursor at mouse-down, in screen coordinates,
    ''' which MouseMove keeps constant while dragging.
    ''' </summary>
    Private m_MoveFromX As Integer = 0
    Private m_MoveFromY As Integer = 0

    ''' <summary>
    ''' Bit flags recording how far a prospective user got, logged by FormClosing unless they are
    ''' None. Launched, ViewedRegistrationForm and RequestedRegistration are ORed in
    ''' unconditionally. RegisteredSoftware and AccessedExternalContent are added only when some bit
    ''' is already set.
    ''' </summary>
    Private m_ProspectStateFlags As WelbeRa.FailedProspectStateFlags = _
        WelbeRa.FailedProspectStateFlags.None

    ''' <summary>
    ''' Slowest timed step so far and its label. Each timed block replaces these only when its time
    ''' is larger, so only the maximum survives. Example: steps of 0.4, 2.6 and 1.1 seconds leave
    ''' 2.6 with the second step's label, which exceeds 2.0 and is reported in NDMode.
    ''' </summary>
    Private m_LongestSegmentSeconds As Double = 0
    Private m_LongestSegment As String = ""
    ''' <summary>
    ''' Set by Load when the first-run check fails. When not empty, it replaces the NDMode timing
    ''' message in both Load and UpdateDisplay.
    ''' </summary>
    Private m_StatusError As String = ""
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Each startup step is timed with Now and measured against the slowest so far. The command
    ''' line is parsed here, before Load runs, because Load's first test reads m_HiddenMode.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        Dim segmentStart As Date
        Dim segmentSeconds As Double

        segmentStart = Now
        InitializeComponent()
        segmentSeconds = Now.Subtract(segmentStart).TotalSeconds
        If segmentSeconds > m_LongestSegmentSeconds Then
            m_LongestSegmentSeconds = segmentSeconds
            m_LongestSegment = "InitializeComponent"
        End If

        segmentStart = Now
        Call GetCommandLine()
        segmentSeconds = Now.Subtract(segmentStart).TotalSeconds
        If segmentSeconds > m_LongestSegmentSeconds Then
            m_LongestSegmentSeconds = segmentSeconds
            m_LongestSegment = "GetCommandLine"
        End If

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Application.ThreadException, AddressOf ThreadExceptionHandler
        ' Both handlers are attached to process-wide events rather than to this form, and no
        ' RemoveHandler follows anywhere in this class. ThreadException covers exceptions raised
        ' in Windows Forms event handlers, and UnhandledException covers any other thread in the
        ' domain.
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler
        segmentStart = Now
        ' Built last in the constructor, so Load and every handler can assume m_Licensing is not
        ' Nothing.
        m_Licensing = New clsNDLicensing(False)
        segmentSeconds = Now.Subtract(segmentStart).TotalSeconds
        If segmentSeconds > m_LongestSegmentSeconds Then
            m_LongestSegmentSeconds = segmentSeconds
            m_LongestSegment = "clsNDLicensing"
        End If

    End Sub

#End Region

#Region "Getting started command line"
    ''' <summary>
    ''' Index 0 of GetCommandLineArgs is the program path, so the loop starts at 1. Matching is
    ''' whole-argument after ToLower, so "NDMode" matches while "/ndmode" or "-hidden" do not.
    ''' Repeated or unknown arguments change nothing, and the function always returns True.
    ''' </summary>
    Private Function GetCommandLine() As Boolean
        Dim ReturnValue As Boolean
        Dim CommandLineArgs As String()
        Dim i As Integer

        ReturnValue = True

        CommandLineArgs = System.Environment.GetCommandLineArgs()
        If CommandLineArgs.Length > 1 Then
            For i = 1 To CommandLineArgs.Length - 1
                If CommandLineArgs(i).ToLower() = COMMANDLINE_NDMODE Then
                    m_NDMode = True
                End If
                If CommandLineArgs(i).ToLower() = COMMANDLINE_MANAGE Then
                    m_ManageRequested = True
                End If
                If CommandLineArgs(i).ToLower() = COMMANDLINE_HIDDEN Then
                    m_HiddenMode = True
                End If
            Next
        End If

        Return ReturnValue

    End Function

#End Region

#Region "GUI Event Handlers"
    ''' <summary>
    ''' Runs on every close path, including hidden mode and a launch-and-close. The flags go through
    ''' the licensing object only when at least one bit was set during this session.
    ''' </summary>
    Private Sub frmWelcomeScreen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
            If Not m_Licensing Is Nothing Then
                m_Licensing.LogFailedProspect(clsNDLicensing_Enums.RalmeLio.CaldeNex, m_ProspectStateFlags, "", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' In hidden mode Load refreshes the stored product levels and closes before any other setup,
    ''' so the timer never starts and m_OnlineContent stays Nothing.
    ''' </summary>
    Private Sub frmWelcomeScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim segmentStart As Date
        Dim segmentSeconds As Double
        Dim effectiveEndDate As Date
        Dim statusError As String
        Dim myException As Exception

        If m_HiddenMode Then
            m_Licensing.StoreNSLevelsToRegistry()
            Me.Visible = False
            Me.Close()
            Exit Sub
        End If

        ' Each step is timed separately. An exception from any step skips the steps after it, but
        ' the timer is still enabled below, so the panels are built either way.
        Try
            segmentStart = Now
            ' The end date returned here is the only licensing value handed to clsNDOnlineContent.
            ' The date literal and empty string are passed through exactly as given.
            effectiveEndDate = m_Licensing.GetProductEffectiveEndDate(clsNDLicensing_Enums.RalmeLio.CaldeNex, #12/30/1899#, "")
            segmentSeconds = Now.Subtract(segmentStart).TotalSeconds
            If segmentSeconds > m_LongestSegmentSeconds Then
                m_LongestSegmentSeconds = segmentSeconds
                m_LongestSegment = "GetProductEffectiveEndDate (" & m_Licensing.LongestSegmentReport & ")"
            End If

            segmentStart = Now
            m_OnlineContent = New clsNDOnlineContent(clsNDLicensing_Enums.RalmeLio.CaldeNex, _
                VERSION_INTERNALVERSION, _
                VERSION_BUILD, _
                VERSION_BETA, _
                effectiveEndDate)
            segmentSeconds = Now.Subtract(segmentStart).TotalSeconds
            If segmentSeconds > m_LongestSegmentSeconds Then
                m_LongestSegmentSeconds = segmentSeconds
                m_LongestSegment = "clsNDOnlineContent"
            End If

            segmentStart = Now
            statusError = ""
            ' On failure, the returned text is prefixed and stored in m_StatusError. That message
            ' then takes priority over the NDMode timing report in both Load and UpdateDisplay.
            If Not VerifyCaldeNexHasBeenRun(statusError) Then
                m_StatusError = "CaldeNex initialization failed: " & statusError
            End If
            segmentSeconds = Now.Subtract(segmentStart).TotalSeconds
            If segmentSeconds > m_LongestSegmentSeconds Then
                m_LongestSegmentSeconds = segmentSeconds
                m_LongestSegment = "Reg NS"
            End If

            segmentStart = Now
            ' An empty default means no companion program is recorded. A recorded path whose file
            ' is missing is treated the same way, so btnInfinity offers URL_NSINFINITY instead of
            ' launching.
            m_InfinityPath = GetSetting(NSINFINITY_PROGRAM_NAME, NSINFINITY_REGISTRY_SETTINGS, NSINFINITY_REGISTRYSETTING_APPLICATION_PATH, "")
            If m_InfinityPath <> "" Then
                If Not (FileSystem_FileExists(m_InfinityPath, False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True)) Then
                    m_InfinityPath = ""
                End If
            End If
            segmentSeconds = Now.Subtract(segmentStart).TotalSeconds
            If segmentSeconds > m_LongestSegmentSeconds Then
                m_LongestSegmentSeconds = segmentSeconds
                m_LongestSegment = "InfinityPath"
            End If

            ' Shown immediately. UpdateDisplay later hides lblStatus in its Finally block and then
            ' re-shows the same text in red.
            If m_StatusError <> "" Then
                lblStatus.Visible = True
                lblStatus.Text = m_StatusError
            Else
                If m_NDMode Then
                    If m_LongestSegmentSeconds > 2.0 Then
                        lblStatus.Visible = True
                        lblStatus.Text = "NDMode: " & m_LongestSegment & " took " & m_LongestSegmentSeconds.ToString("F1") & " seconds."
                    End If
                End If
            End If

        Catch myException
            ' Do nothing in this case, we've handled it gracefully.
        End Try

        ' The panels are not filled here. The first timer tick sees this flag and runs
        ' UpdateDisplay.
        m_PendingDisplayUpdate = True

        tmrMain.Enabled = True

        ' The clear-registration button appears only with the ndmode switch.
        If m_NDMode Then
            btnClearRegistration.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Escape closes the form, which also triggers the prospect-flag logging in FormClosing.
    ''' </summary>
    Private Sub frmWelcomeScreen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub lblCloseTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCloseTxt.Click
        ' Routes the label click through the button, so both share btnClose_Click.
        btnClose.PerformClick()
    End Sub

    ''' <summary>
    ''' Each tick runs one action in priority order: a pending full update first; otherwise the
    ''' registration dialog, shown at most once; otherwise news polling while m_PendingNewsUpdate is
    ''' True. When all three are satisfied, ticks do nothing, but the timer stays enabled.
    ''' </summary>
    Private Sub tmrMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMain.Tick
        If m_PendingDisplayUpdate Then
            UpdateDisplay()
        ElseIf m_PendingAutoDisplayRegistration AndAlso Not m_AutoDisplayedRegistration Then
            m_AutoDisplayedRegistration = True
            HandleManageRegistration()
        ElseIf m_PendingNewsUpdate Then
            UpdateDisplay_News()
        End If
    End Sub


    ''' <summary>
    ''' Example: with the form at (100,50), a click at (130,70) stores the offset (30,20). Moving
    ''' the cursor to (200,90) with the left button held places the form at (170,70).
    ''' </summary>
    Private Sub frmWelcomeScreen_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        m_MoveFromX = MousePosition.X - Me.Location.X
        m_MoveFromY = MousePosition.Y - Me.Location.Y
    End Sub

    Private Sub frmWelcomeScreen_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If e.Button = MouseButtons.Left Then
            Me.Location = New Point(MousePosition.X - m_MoveFromX, MousePosition.Y - m_MoveFromY)
        End If
    End Sub

    ''' <summary>
    ''' Draws the background behind.
    ''' </summary>
    Private Sub frmWelcomeScreen_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        'Need to adjust this so that the images don't look stretched at all.
        Dim HeaderHeight As Integer = 115

        ' Header height scales from 115 pixels at a width of 800. The division is floating point
        ' and is rounded when stored in the Integer. Example: a width of 1000 gives 115 * 1.25 =
        ' 143.75, stored as 144.
        If Me.Width > 0 Then
            If Me.Height > 0 Then
                HeaderHeight = 115 * (Me.Width / 800)
                ' Image choice by width: below 900 the base header, 900 to 1099 the _1000 variant,
                ' 1100 and wider the _1200 variant. Each image is stretched across the full width
                ' at the computed height.
                If Me.Width < 900 Then
                    e.Graphics.DrawImage(My.Resources.nsLauncherHeader, 0, 0, Me.Width, HeaderHeight)
                ElseIf Me.Width < 1100 Then
                    e.Graphics.DrawImage(My.Resources.nsLauncherHeader_1000, 0, 0, Me.Width, HeaderHeight)
                Else
                    e.Graphics.DrawImage(My.Resources.nsLauncherHeader_1200, 0, 0, Me.Width, HeaderHeight)
                End If
            End If
        End If

    End Sub

#End Region

#Region "Licensing Display"
    ''' <summary>
    ''' Rebuilds every panel in a fixed order: launch-button state, version, registration, licenses,
    ''' news, the registry store, the one-time problem message, then the manage switch. A sub-step
    ''' that returns False only makes the result False, and later steps still run. An exception
    ''' skips the rest and returns False.
    ''' </summary>
    Private Function UpdateDisplay() As Boolean
        Dim ReturnValue As Boolean = True
        Dim ActivationLevel As clsNDLicensing_Enums.NDProductLevel
        Dim ActivationAllowed As Boolean
        Dim ElapsedSeconds As Integer
        Dim StartTime As Date
        Dim statusError As String = ""

        ' When a rebuild is already in progress, this call changes nothing and returns True.
        If Not m_UpdatingDisplay Then
            Try
                Me.Cursor = Cursors.WaitCursor
                m_UpdatingDisplay = True
                lblStatus.Visible = True
                lblStatus.ForeColor = Color.Blue
                lblStatus.Text = "Determining activation level."

                ' ElapsedSeconds is an Integer, so TotalSeconds is rounded on assignment. For
                ' example, 1.4 seconds is recorded as 1.
                StartTime = Now
                ActivationLevel = m_Licensing.GetProductActivationLevel(clsNDLicensing_Enums.RalmeLio.CaldeNex, #12/30/1899#, "", "", 0)
                ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                If ElapsedSeconds > m_LongestSegmentSeconds Then
                    m_LongestSegmentSeconds = ElapsedSeconds
                    m_LongestSegment = "GetProductActivationLevel"
                End If

                StartTime = Now
                ' Relies on the enum order. Evaluation and every licensed level (Level1 and up)
                ' enable the four launch buttons. The Infinity button is never gated by the
                ' license level.
                ActivationAllowed = If(ActivationLevel = clsNDLicensing_Enums.NDProductLevel.Evaluation OrElse _
                    ActivationLevel >= clsNDLicensing_Enums.NDProductLevel.Level1, True, False)
                btnNS4XL.Enabled = ActivationAllowed
                btnNeuralBuilder.Enabled = ActivationAllowed
                btnNeuralExpert.Enabled = ActivationAllowed
                btnCaldeNex.Enabled = ActivationAllowed

                ' The caption follows m_InfinityPath, which Load set, so it matches what
                ' btnInfinity_Click will do.
                If m_InfinityPath = "" Then
                    btnInfinity.Text = "Learn About" & vbNewLine & "CaldeNex" & vbNewLine & "Infinity"
                Else
                    btnInfinity.Text = "Launch" & vbNewLine & "CaldeNex" & vbNewLine & "Infinity"
                End If

                If Not UpdateDisplay_Version() Then
                    ReturnValue = False
                End If
                ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                If ElapsedSeconds > m_LongestSegmentSeconds Then
                    m_LongestSegmentSeconds = ElapsedSeconds
                    m_LongestSegment = "UpdateDisplay_Version"
                End If

                StartTime = Now
                lblStatus.Text = "Displaying registration."
                If Not UpdateDisplay_Registration() Then
                    ReturnValue = False
                End If
                ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                If ElapsedSeconds > m_LongestSegmentSeconds Then
                    m_LongestSegmentSeconds = ElapsedSeconds
                    m_LongestSegment = "UpdateDisplay_Registration"
                End If

                ' UpdateDisplay_Licenses times and labels its own licensing calls, so this call is
                ' not timed here.
                lblStatus.Text = "Displaying licensing."
                If Not UpdateDisplay_Licenses() Then
                    ReturnValue = False
                End If

                StartTime = Now
                lblStatus.Text = "Updating news."
                ' Runs even when m_PendingNewsUpdate is already False, so every full rebuild
                ' refreshes the news labels.
                If Not UpdateDisplay_News() Then
                    ReturnValue = False
                End If
                ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                If ElapsedSeconds > m_LongestSegmentSeconds Then
                    m_LongestSegmentSeconds = ElapsedSeconds
                    m_LongestSegment = "UpdateDisplay_News"
                End If

                StartTime = Now
                lblStatus.Text = "Updating registry."
                ' The same store that hidden mode performs in Load, so the saved levels follow
                ' every rebuild.
                m_Licensing.StoreNSLevelsToRegistry()
                ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                If ElapsedSeconds > m_LongestSegmentSeconds Then
                    m_LongestSegmentSeconds = ElapsedSeconds
                    m_LongestSegment = "StoreNSLevelsToRegistry"
                End If

                StartTime = Now
                ' Only the MaintenanceExpired and Invalid levels produce a message, and only the
                ' first time one is shown in this form's lifetime.
                If Not m_DisplayedProblemMessage Then
                    If ActivationLevel = clsNDLicensing_Enums.NDProductLevel.OutsideOfMaintenance Then
                        MsgBox("Your CaldeNex product license is no longer in maintenance." & vbNewLine & vbNewLine & _
                               "In order to run this new version of CaldeNex, you will" & vbNewLine & _
                               "need to contact technical support to extend your maintenance." & vbNewLine & vbNewLine & _
                               "Otherwise, you will need to uninstall this version and reinstall" & vbNewLine & _
                               "a previous version to continue using the software.", _
                               MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly Or MsgBoxStyle.DefaultButton1, _
                               "Maintenance Expired")
                        m_DisplayedProblemMessage = True
                    ElseIf ActivationLevel = clsNDLicensing_Enums.NDProductLevel.Invalid Then
                        MsgBox("Your CaldeNex product license is not in a valid state." & vbNewLine & vbNewLine & _
                               "Please contact technical support for assistance with this problem.", _
                               MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly Or MsgBoxStyle.DefaultButton1, _
                               "Invalid License")
                        m_DisplayedProblemMessage = True
                    End If
                End If

                ' The message is only captured here and applied after the Finally block. The
                ' Finally hides lblStatus, so applying it later keeps the red text visible. An
                ' empty message leaves the label hidden.
                If m_StatusError <> "" Then
                    statusError = m_StatusError
                Else
                    If m_NDMode Then
                        If m_LongestSegmentSeconds > 2.0 Then
                            statusError = "NDMode: " & m_LongestSegment & " took " & m_LongestSegmentSeconds.ToString("F1") & " seconds."
                        End If
                    End If
                End If

                ' Cleared before the manage switch is handled, so the activation dialog below can
                ' set it again. Clearing it after that block would throw away the request for a
                ' new rebuild.
                m_PendingDisplayUpdate = False

                ' The manage switch is handled once: the flag is reset whether or not a dialog
                ' opened. No dialog opens when a problem message has been shown or no activation
                ' is available.
                If m_ManageRequested Then
                    lblStatus.Text = "Processing command line."
                    If Not m_DisplayedProblemMessage Then
                        If m_Licensing.HaveProductActivationAvailable(clsNDLicensing_Enums.RalmeLio.CaldeNex, "", False, False) Then
                            Dim NDActivationDialog As frmChecklistActivation
                            NDActivationDialog = New frmChecklistActivation(Me.m_Licensing)
                            NDActivationDialog.ShowDialog()
                            ' Makes the next tick rebuild the panels with whatever the activation
                            ' dialog changed.
                            m_PendingDisplayUpdate = True
                        End If
                    End If
                    m_ManageRequested = False
                End If
            Catch UpdateException As Exception
                ' The exception is not reported. The caller sees only False, and the Finally still
                ' restores the cursor and the guard.
                ReturnValue = False
            Finally
                ' Always runs, so m_UpdatingDisplay cannot stay True and block every later
                ' rebuild.
                lblStatus.Visible = False
                m_UpdatingDisplay = False
                Me.Cursor = Cursors.Default
            End Try
        End If

        If statusError <> "" Then
            lblStatus.Visible = True
            lblStatus.ForeColor = Color.Red
            lblStatus.Text = statusError
        End If

        Return ReturnValue

    End Function

    ''' <summary>
    ''' Chooses the licensing panel's text, background, product labels and button caption. The first
    ''' branch covers the cases where managing activations applies: an activation is available, the
    ''' level is licensed, maintenance has expired, or the license is invalid. Otherwise a Select on
    ''' the level offers a trial, purchase or activation. Always returns True.
    ''' </summary>
    Private Function UpdateDisplay_Licenses() As Boolean
        Dim ReturnValue As Boolean = True
        Dim statusError As String
        Dim ActivationLevel As clsNDLicensing_Enums.NDProductLevel
        Dim ElapsedSeconds As Integer
        Dim StartTime As Date
        Dim ActivationAvailable As Boolean

        StartTime = Now
        statusError = ""
        ' Unlike the call in UpdateDisplay, this one passes the statusError variable. Its value is
        ' shown when the level is Invalid.
        ActivationLevel = m_Licensing.GetProductActivationLevel(clsNDLicensing_Enums.RalmeLio.CaldeNex, #12/30/1899#, "", statusError, 0)
        ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
        If ElapsedSeconds > m_LongestSegmentSeconds Then
            m_LongestSegmentSeconds = ElapsedSeconds
            m_LongestSegment = "GetProductActivationLevel (" & m_Licensing.LongestSegmentReport & ")"
        End If

        StartTime = Now
        ActivationAvailable = m_Licensing.HaveProductActivationAvailable(clsNDLicensing_Enums.RalmeLio.CaldeNex, "", False, False)
        ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
        If ElapsedSeconds > m_LongestSegmentSeconds Then
            m_LongestSegmentSeconds = ElapsedSeconds
            m_LongestSegment = "HaveProductActivationAvailable (" & m_Licensing.LongestSegmentReport & ")"
        End If

        If ActivationAvailable OrElse _
            ActivationLevel >= clsNDLicensing_Enums.NDProductLevel.Level1 OrElse _
            ActivationLevel = clsNDLicensing_Enums.NDProductLevel.OutsideOfMaintenance OrElse _
            ActivationLevel = clsNDLicensing_Enums.NDProductLevel.Invalid Then
            lblManageLicenses.Text = "Manage Licenses"
            ' Only licensed levels get the normal background. An available activation without a
            ' licensed level, expired maintenance, and an invalid license all get the alert
            ' background.
            If ActivationLevel >= clsNDLicensing_Enums.NDProductLevel.Level1 Then
                grpLicensing.BackgroundImage = My.Resources.contentBGEdit
            Else
                grpLicensing.BackgroundImage = My.Resources.contentBGAlertEdit
            End If

            If ActivationLevel >= clsNDLicensing_Enums.NDProductLevel.Level1 OrElse _
                ActivationLevel = clsNDLicensing_Enums.NDProductLevel.OutsideOfMaintenance Then

                StartTime = Now
                ' The product names fill the four labels in list order, and names beyond the
                ' fourth are not shown. Example: three names fill labels one to three and hide
                ' label four. An empty list shows a notice and switches to the alert background.
                Dim productList As List(Of String) = m_Licensing.GetComputerProductNameList(False, "", clsNDLicensing_Enums.RalmeLio.CaldeNex)
                ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                If ElapsedSeconds > m_LongestSegmentSeconds Then
                    m_LongestSegmentSeconds = ElapsedSeconds
                    m_LongestSegment = "GetComputerProductNameList (" & m_Licensing.LongestSegmentReport & ")"
                End If

                If productList.Count > 0 Then
                    lblProductOne.Visible = True
                    lblProductOne.Text = productList.Item(0)
                Else
                    lblProductOne.Visible = True
                    lblProductOne.Text = "No licenses are currently activated."
                    grpLicensing.BackgroundImage = My.Resources.contentBGAlertEdit
                End If

                If productList.Count > 1 Then
                    lblProductTwo.Text = productList.Item(1)
                    lblProductTwo.Visible = True
                Else
                    lblProductTwo.Visible = False
                End If

                If productList.Count > 2 Then
                    lblProductThree.Text = productList.Item(2)
                    lblProductThree.Visible = True
                Else
                    lblProductThree.Visible = False
                End If

                If productList.Count > 3 Then
                    lblProductFour.Text = productList.Item(3)
                    lblProductFour.Visible = True
                Else
                    lblProductFour.Visible = False
                End If

            Else

                ' Reached when the level is Invalid, or when an activation is available but the
                ' level is neither licensed nor MaintenanceExpired.
                lblProductOne.MaximumSize = New System.Drawing.Size(350, 0)
                lblProductTwo.Visible = False
                lblProductThree.Visible = False
                lblProductFour.Visible = False
                ' An empty error text is reported as a corrupted license file. Otherwise the text
                ' is shown after "License Error: ".
                If ActivationLevel = clsNDLicensing_Enums.NDProductLevel.Invalid Then
                    If statusError = "" Then
                        lblProductOne.Text = "The license file has been corrupted."
                    Else
                        lblProductOne.Text = "License Error: " & statusError
                    End If
                Else
                    lblProductOne.Text = "Select which licenses to activate on this computer."
                End If
            End If
        Else
            Select Case ActivationLevel

                ' Unset arms the automatic registration dialog unless it has already appeared, and
                ' marks the prospect as Launched. That bit allows the conditional flag updates
                ' elsewhere to take effect.
                Case clsNDLicensing_Enums.NDProductLevel.Unset
                    m_PendingAutoDisplayRegistration = Not m_AutoDisplayedRegistration
                    m_ProspectStateFlags = m_ProspectStateFlags Or _
                            WelbeRa.FailedProspectStateFlags.Launched

                    StartTime = Now
                    ' Three outcomes: no registration, or registration without a confirmed email,
                    ' both offer "Activate Purchase"; a confirmed email offers the trial. The
                    ' timing is repeated in each branch because the timed call sits inside the If
                    ' condition.
                    If Not m_Licensing.HaveRegistrationInformation(False) Then
                        ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                        If ElapsedSeconds > m_LongestSegmentSeconds Then
                            m_LongestSegmentSeconds = ElapsedSeconds
                            m_LongestSegment = "HaveRegistrationInformation (" & m_Licensing.LongestSegmentReport & ")"
                        End If

                        grpLicensing.BackgroundImage = My.Resources.contentBGEdit
                        lblProductOne.Text = "If you have already purchased CaldeNex 7, select this option."
                        lblProductOne.MaximumSize = New System.Drawing.Size(350, 0)
                        lblProductTwo.Visible = False
                        lblProductThree.Visible = False
                        lblProductFour.Visible = False
                        lblManageLicenses.Text = "Activate Purchase"
                    Else
                        ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                        If ElapsedSeconds > m_LongestSegmentSeconds Then
                            m_LongestSegmentSeconds = ElapsedSeconds
                            m_LongestSegment = "HaveRegistrationInformation (" & m_Licensing.LongestSegmentReport & ")"
                        End If

                        StartTime = Now
                        If m_Licensing.HaveConfirmedEmailAddress Then
                            ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                            If ElapsedSeconds > m_LongestSegmentSeconds Then
                                m_LongestSegmentSeconds = ElapsedSeconds
                                m_LongestSegment = "HaveConfirmedEmailAddress (" & m_Licensing.LongestSegmentReport & ")"
                            End If

                            grpLicensing.BackgroundImage = My.Resources.contentBGEdit
                            lblProductOne.Text = "A 14-day free trial is available."
                            lblProductOne.MaximumSize = New System.Drawing.Size(350, 0)
                            lblProductTwo.Visible = False
                            lblProductThree.Visible = False
                            lblProductFour.Visible = False
                            lblManageLicenses.Text = "Begin Free Trial"
                        Else
                            ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                            If ElapsedSeconds > m_LongestSegmentSeconds Then
                                m_LongestSegmentSeconds = ElapsedSeconds
                                m_LongestSegment = "HaveConfirmedEmailAddress (" & m_Licensing.LongestSegmentReport & ")"
                            End If

                            grpLicensing.BackgroundImage = My.Resources.contentBGEdit
                            lblProductOne.Text = "If you have already purchased CaldeNex 7, select this option."
                            lblProductOne.MaximumSize = New System.Drawing.Size(350, 0)
                            lblProductTwo.Visible = False
                            lblProductThree.Visible = False
                            lblProductFour.Visible = False
                            lblManageLicenses.Text = "Activate Purchase"
                        End If
                    End If

                ' RegisteredSoftware is added only when an earlier bit, such as Launched from a
                ' previous Unset refresh, is already set.
                Case clsNDLicensing_Enums.NDProductLevel.Evaluation
                    If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
                        m_ProspectStateFlags = m_ProspectStateFlags Or _
                            WelbeRa.FailedProspectStateFlags.RegisteredSoftware
                    End If
                    grpLicensing.BackgroundImage = My.Resources.contentBGEdit
                    StartTime = Now
                    lblProductOne.Text = "You have " + m_Licensing.EvaluationDaysRemaining(clsNDLicensing_Enums.RalmeLio.CaldeNex, "").ToString + " days remaining in your free evaluation."
                    ElapsedSeconds = Now.Subtract(StartTime).TotalSeconds
                    If ElapsedSeconds > m_LongestSegmentSeconds Then
                        m_LongestSegmentSeconds = ElapsedSeconds
                        m_LongestSegment = "EvaluationDaysRemaining (" & m_Licensing.LongestSegmentReport & ")"
                    End If
                    lblProductOne.MaximumSize = New System.Drawing.Size(350, 0)
                    lblProductTwo.Visible = False
                    lblProductThree.Visible = False
                    lblProductFour.Visible = False
                    lblManageLicenses.Text = "Purchase Software"

                ' The evaluation start time is concatenated as the licensing object returns it,
                ' with no formatting here.
                Case clsNDLicensing_Enums.NDProductLevel.EvaluationExpired
                    grpLicensing.BackgroundImage = My.Resources.contentBGAlertEdit
                    lblProductOne.Text = "Your free evaluation of CaldeNex started " & m_Licensing.GetEvaluationStartTime(clsNDLicensing_Enums.RalmeLio.CaldeNex, "", False) & " and has expired.  To continue using CaldeNex please click 'Purchase Software' below for our licensing options."
                    lblProductOne.MaximumSize = New System.Drawing.Size(350, 0)
                    lblProductTwo.Visible = False
                    lblProductThree.Visible = False
                    lblProductFour.Visible = False
                    lblManageLicenses.Text = "Purchase Software"

                ' Every other level, including MaintenanceExpired and Invalid when they reach this
                ' branch, offers "Activate Purchase".
                Case Else
                    grpLicensing.BackgroundImage = My.Resources.contentBGEdit
                    lblProductOne.Text = "If you have already purchased CaldeNex 7, select this option."
                    lblProductOne.MaximumSize = New System.Drawing.Size(350, 0)
                    lblProductTwo.Visible = False
                    lblProductThree.Visible = False
                    lblProductFour.Visible = False
                    lblManageLicenses.Text = "Activate Purchase"

            End Select
        End If

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Fills up to four news labels from the online content list. With no items, label one shows
    ''' "Loading..." or a not-available notice, and m_PendingNewsUpdate stays True so later ticks
    ''' keep polling. The flag is cleared once an item arrives, or at once when the content object
    ''' is Nothing.
    ''' </summary>
    Private Function UpdateDisplay_News() As Boolean
        Dim ReturnValue As Boolean = True
        Dim OnlineContentList As List(Of clsNDOnlineContent.OnlineContentElement)

        If m_OnlineContent Is Nothing Then
            lblNews1.Text = "News service not available."
            lblNews1.Visible = True
            lblNews2.Visible = False
            lblNews3.Visible = False
            lblNews4.Visible = False
            m_PendingNewsUpdate = False
            Return ReturnValue
        End If

        OnlineContentList = m_OnlineContent.GetOnlineContentList(False)

        If OnlineContentList.Count > 0 Then
            lblNews1.Text = OnlineContentList.Item(0).m_LongDescription
            lblNews1.Visible = True
            m_PendingNewsUpdate = False
        Else
            ' Relies on enum order: statuses below Error_FileNotAvailable count as still loading,
            ' and that value or anything above counts as failed.
            If m_OnlineContent.GetOnlineContentStatus() < clsNDOnlineContent.OnlineContentStatusEnum.Error_FileNotAvailable Then
                lblNews1.Text = "Loading..."
                lblNews1.Visible = True
            Else
                lblNews1.Text = "News service not available."
                lblNews1.Visible = True
            End If
        End If

        ' When there is no second item, label two shows the content object's last error message if
        ' there is one.
        If OnlineContentList.Count > 1 Then
            lblNews2.Text = OnlineContentList.Item(1).m_LongDescription
            lblNews2.Visible = True
        ElseIf m_OnlineContent.LastErrorMessage <> "" Then
            lblNews2.Text = m_OnlineContent.LastErrorMessage
            lblNews2.Visible = True
        Else
            lblNews2.Visible = False
        End If

        If OnlineContentList.Count > 2 Then
            lblNews3.Text = OnlineContentList.Item(2).m_LongDescription
            lblNews3.Visible = True
        Else
            lblNews3.Visible = False
        End If

        If OnlineContentList.Count > 3 Then
            lblNews4.Text = OnlineContentList.Item(3).m_LongDescription
            lblNews4.Visible = True
        Else
            lblNews4.Visible = False
        End If

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Header states: no registration info shows unregistered, with the alert background and
    ''' company and email hidden. Complete registration shows registered. Partial registration shows
    ''' pending activation if an evaluation was requested, and unregistered otherwise, while still
    ''' showing name, company and email. Always returns True.
    ''' </summary>
    Private Function UpdateDisplay_Registration() As Boolean
        Dim ReturnValue As Boolean = True

        If Not m_Licensing.HaveRegistrationInformation(False) Then
            lblRegistrationHeader.Text = "This Product is Unregistered"
            lblFullName.MaximumSize = New System.Drawing.Size(350, 0)
            lblFullName.Text = "This software has not been registered. Register now for a free 14-day trial of CaldeNex."
            lblFullName.Visible = True
            lblManageRegistration.Text = "Register for Free Trial"
            grpRegistration.BackgroundImage = My.Resources.contentBGAlertEdit
            lblCompany.Visible = False
            lblEmailAddress.Visible = False
        Else
            ' Name, company and email each come from a separate GetRegistrationInformation call
            ' with the same argument.
            lblFullName.Text = m_Licensing.GetRegistrationInformation(False).DisplayName
            lblFullName.Visible = True
            lblCompany.Text = m_Licensing.GetRegistrationInformation(False).Company
            lblEmailAddress.Text = m_Licensing.GetRegistrationInformation(False).Email
            lblCompany.Visible = True
            lblEmailAddress.Visible = True

            If m_Licensing.HaveRegistrationInformation(True) Then
                lblRegistrationHeader.Text = "This Product is Registered to:"
                lblManageRegistration.Text = "Update Registration"
                grpRegistration.BackgroundImage = My.Resources.contentBGEdit
            Else
                If m_Licensing.HaveRequestedEvaluation(clsNDLicensing_Enums.RalmeLio.CaldeNex, "") Then
                    lblRegistrationHeader.Text = "This Product is Pending Activation"
                    lblManageRegistration.Text = "Activate Free Trial"
                    grpRegistration.BackgroundImage = My.Resources.contentBGAlertEdit
                Else
                    lblRegistrationHeader.Text = "This Product is Unregistered"
                    lblManageRegistration.Text = "Register for Free Trial"
                    grpRegistration.BackgroundImage = My.Resources.contentBGAlertEdit
                End If
            End If

        End If

        Return ReturnValue
    End Function

    Private Function UpdateDisplay_Version() As Boolean
        Dim ReturnValue As Boolean = True

        ' Shows the running assembly's product version, not the VERSION_ constants, which go only
        ' to the online-content object.
        lblCurVerNum.Text = Application.ProductVersion

        Return ReturnValue
    End Function

#End Region

#Region "Section One - Changes"
    ''' <summary>
    ''' Each launch handler builds a path under the application folder. It starts the program
    ''' without waiting and closes this form only when the file exists; a missing file leaves the
    ''' form open with no message.
    ''' </summary>
    Private Sub btnNS4XL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNS4XL.Click
        Dim ExcelAppPath As String

        ExcelAppPath = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Excel", "NSForExcel.exe")

        If FileSystem_FileExists(ExcelAppPath, False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True) Then
            Shell(ExcelAppPath, AppWinStyle.NormalFocus, False, -1)
            Me.Close()
        End If
    End Sub

    Private Sub btnInfinity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfinity.Click
        ' Like the other resource handlers, this adds AccessedExternalContent only when some
        ' prospect bit is already set.
        If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
            m_ProspectStateFlags = m_ProspectStateFlags Or _
                WelbeRa.FailedProspectStateFlags.AccessedExternalContent
        End If

        ' An empty path opens the information page and keeps the form open; a known path launches
        ' the program and closes the form.
        If m_InfinityPath = "" Then
            FileSystem_DisplayURLInBrowser(URL_NSINFINITY, True)
        Else
            Shell(m_InfinityPath, AppWinStyle.NormalFocus, False, -1)
            Me.Close()
        End If

    End Sub

    Private Sub btnNeuralExpert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeuralExpert.Click
        Dim AppPath As String


        AppPath = My.Application.Info.DirectoryPath + "\Wizards\NeuralExpert\NeuralExpert.exe"

        If FileSystem_FileExists(AppPath, False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True) Then
            Shell(AppPath, AppWinStyle.NormalFocus, False, -1)
            Me.Close()
        End If

    End Sub

    Private Sub btnNeuralBuilder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeuralBuilder.Click
        Dim AppPath As String


        AppPath = My.Application.Info.DirectoryPath + "\Wizards\NeuralBuilder\NeuralBuilder.exe"

        If FileSystem_FileExists(AppPath, False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True) Then
            Shell(AppPath, AppWinStyle.NormalFocus, False, -1)
            Me.Close()
        End If

    End Sub

    Private Sub btnCaldeNex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCaldeNex.Click
        Dim NSAppPath As String


        ' The same path that VerifyCaldeNexHasBeenRun runs with the /dde argument at load.
        NSAppPath = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "CaldeNex.exe")

        If FileSystem_FileExists(NSAppPath, False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True) Then
            Shell(NSAppPath, AppWinStyle.NormalFocus, False, -1)
            Me.Close()
        End If
    End Sub

#End Region

#Region "Resources Event Handlers"
    Private Sub lblHelpDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHelpDoc.Click
        If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
            m_ProspectStateFlags = m_ProspectStateFlags Or _
                WelbeRa.FailedProspectStateFlags.AccessedExternalContent
        End If

        ' FileSystem_DisplayURLInBrowser opens URL_HELP in the default browser. URL_HELP and
        ' URL_TUTORIALS hold the same address.
        FileSystem_DisplayURLInBrowser(URL_HELP, True)

    End Sub

    Private Sub lblOnlineTut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOnlineTut.Click
        If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
            m_ProspectStateFlags = m_ProspectStateFlags Or _
                WelbeRa.FailedProspectStateFlags.AccessedExternalContent
        End If

        FileSystem_DisplayURLInBrowser(URL_TUTORIALS, True)
    End Sub

    Private Sub lblTechSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTechSupport.Click
        If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
            m_ProspectStateFlags = m_ProspectStateFlags Or _
                WelbeRa.FailedProspectStateFlags.AccessedExternalContent
        End If

        FileSystem_DisplayURLInBrowser(URL_SUPPORT, True)
    End Sub

    ''' <summary>
    ''' Opening utilities counts as external content for the prospect flags, like the browser links.
    ''' </summary>
    Private Sub lblUtilities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUtilities.Click
        Dim NDUtilitiesDialog As frmUtilities

        If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
            m_ProspectStateFlags = m_ProspectStateFlags Or _
                WelbeRa.FailedProspectStateFlags.AccessedExternalContent
        End If

        NDUtilitiesDialog = New frmUtilities(m_Licensing)
        NDUtilitiesDialog.ShowDialog()
        ' Called directly rather than through m_PendingDisplayUpdate, so the panels reflect the
        ' dialog's changes as soon as it closes.
        Me.UpdateDisplay()
    End Sub

#End Region

#Region "Registration Event Handlers"

    ''' <summary>
    ''' The same routine that the timer runs once on its own for an Unset level.
    ''' </summary>
    Private Sub lblManageRegistration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblManageRegistration.Click
        HandleManageRegistration()
    End Sub

#End Region

#Region "Manage License Event Handlers"

    ''' <summary>
    ''' Uses the same conditions as UpdateDisplay_Licenses, so each caption leads to its matching
    ''' action. Activation-management cases open the checklist. Unset and other levels open the
    ''' password dialog. Evaluation and EvaluationExpired open the purchase page.
    ''' </summary>
    Private Sub lblManageLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblManageLicenses.Click
        Dim ActivationLevel As clsNDLicensing_Enums.NDProductLevel
        Dim DisplayPasswordDialog As Boolean

        ActivationLevel = m_Licensing.GetProductActivationLevel(clsNDLicensing_Enums.RalmeLio.CaldeNex, #12/30/1899#, "", "", 0)
        DisplayPasswordDialog = False
        If m_Licensing.HaveProductActivationAvailable(clsNDLicensing_Enums.RalmeLio.CaldeNex, "", False, False) OrElse _
            ActivationLevel >= clsNDLicensing_Enums.NDProductLevel.Level1 OrElse _
            ActivationLevel = clsNDLicensing_Enums.NDProductLevel.OutsideOfMaintenance OrElse _
            ActivationLevel = clsNDLicensing_Enums.NDProductLevel.Invalid Then
            Dim NDActivationDialog As frmChecklistActivation
            NDActivationDialog = New frmChecklistActivation(m_Licensing)
            NDActivationDialog.ShowDialog()
        Else
            Select Case ActivationLevel
                Case clsNDLicensing_Enums.NDProductLevel.Unset
                    If Not m_Licensing.HaveRegistrationInformation(False) Then
                        Dim NDRegistrationDialog As frmPassword
                        NDRegistrationDialog = New frmPassword(m_Licensing, False)
                        NDRegistrationDialog.ShowDialog()
                        DisplayPasswordDialog = True
                    Else
                        Dim NDPasswordDialog As frmPassword
                        NDPasswordDialog = New frmPassword(m_Licensing, False)
                        NDPasswordDialog.ShowDialog()
                        DisplayPasswordDialog = True
                    End If

                Case clsNDLicensing_Enums.NDProductLevel.EvaluationExpired, _
                    clsNDLicensing_Enums.NDProductLevel.Evaluation
                    FileSystem_DisplayURLInBrowser(URL_PURCHASE_CALDENEX, True)

                Case Else
                    Dim NDPasswordDialog As frmPassword
                    NDPasswordDialog = New frmPassword(m_Licensing, False)
                    NDPasswordDialog.ShowDialog()
                    DisplayPasswordDialog = True
            End Select
        End If

        ' Refreshes immediately, so the check below sees the state the dialog left.
        Me.UpdateDisplay()

        ' After a password dialog, activation may now be available. If so, the checklist opens
        ' straight away and the panels are rebuilt again.
        If DisplayPasswordDialog Then
            If m_Licensing.HaveProductActivationAvailable(clsNDLicensing_Enums.RalmeLio.CaldeNex, "", False, False) Then
                Dim NDActivationDialog As frmChecklistActivation
                NDActivationDialog = New frmChecklistActivation(m_Licensing)
                NDActivationDialog.ShowDialog()
                Me.UpdateDisplay()
            End If
        End If
    End Sub

#End Region

#Region "Support Event Handlers"
    Private Sub btnClearRegistration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearRegistration.Click
        Dim NDRegistrationDialog As frmPassword
        ' Unlike every other frmPassword use here, this one passes True as the second argument.
        ' The button is only visible with the ndmode switch.
        NDRegistrationDialog = New frmPassword(m_Licensing, True)
        NDRegistrationDialog.ShowDialog()
        Me.UpdateDisplay()
    End Sub

#End Region

#Region "News Event Handlers"
    ''' <summary>
    ''' The list is fetched again at click time, and the item at this label's index is visited only
    ''' if it still exists. A list that has shrunk since the labels were filled does nothing.
    ''' </summary>
    Private Sub lblNews1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNews1.Click
        Dim OnlineContentList As List(Of clsNDOnlineContent.OnlineContentElement)

        If m_OnlineContent Is Nothing Then
            Exit Sub
        End If

        OnlineContentList = m_OnlineContent.GetOnlineContentList(False)
        If OnlineContentList.Count > 0 Then
            If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
                m_ProspectStateFlags = m_ProspectStateFlags Or _
                    WelbeRa.FailedProspectStateFlags.AccessedExternalContent
            End If
            m_OnlineContent.VisitOnlineContentElement(OnlineContentList.Item(0))
        End If
    End Sub

    Private Sub lblNews2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNews2.Click
        Dim OnlineContentList As List(Of clsNDOnlineContent.OnlineContentElement)

        If m_OnlineContent Is Nothing Then
            Exit Sub
        End If

        OnlineContentList = m_OnlineContent.GetOnlineContentList(False)
        If OnlineContentList.Count > 1 Then
            If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
                m_ProspectStateFlags = m_ProspectStateFlags Or _
                    WelbeRa.FailedProspectStateFlags.AccessedExternalContent
            End If
            m_OnlineContent.VisitOnlineContentElement(OnlineContentList.Item(1))
        End If
    End Sub

    Private Sub lblNews3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNews3.Click
        Dim OnlineContentList As List(Of clsNDOnlineContent.OnlineContentElement)

        If m_OnlineContent Is Nothing Then
            Exit Sub
        End If

        OnlineContentList = m_OnlineContent.GetOnlineContentList(False)
        If OnlineContentList.Count > 2 Then
            If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
                m_ProspectStateFlags = m_ProspectStateFlags Or _
                    WelbeRa.FailedProspectStateFlags.AccessedExternalContent
            End If
            m_OnlineContent.VisitOnlineContentElement(OnlineContentList.Item(2))
        End If
    End Sub

    Private Sub lblNews4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNews4.Click
        Dim OnlineContentList As List(Of clsNDOnlineContent.OnlineContentElement)

        If m_OnlineContent Is Nothing Then
            Exit Sub
        End If

        OnlineContentList = m_OnlineContent.GetOnlineContentList(False)
        If OnlineContentList.Count > 3 Then
            If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
                m_ProspectStateFlags = m_ProspectStateFlags Or _
                    WelbeRa.FailedProspectStateFlags.AccessedExternalContent
            End If
            m_OnlineContent.VisitOnlineContentElement(OnlineContentList.Item(3))
        End If
    End Sub

    ''' <summary>
    ''' The prospect bit is updated even when the content object is Nothing and no page opens.
    ''' </summary>
    Private Sub lblViewOnlineContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblViewOnlineContent.Click
        If m_ProspectStateFlags <> WelbeRa.FailedProspectStateFlags.None Then
            m_ProspectStateFlags = m_ProspectStateFlags Or _
                WelbeRa.FailedProspectStateFlags.AccessedExternalContent
        End If
        If Not m_OnlineContent Is Nothing Then
            FileSystem_DisplayURLInBrowser(m_OnlineContent.GetOnlineContentURL, True)
        End If
    End Sub

#End Region

#Region "Close Button"
    ''' <summary>
    ''' Hovering shows the hand cursor, a dark red close glyph and the caption label; MouseLeave
    ''' restores all three.
    ''' </summary>
    Private Sub CloseButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.MouseEnter
        Me.Cursor = Cursors.Hand
        btnClose.ForeColor = Color.DarkRed
        lblCloseTxt.Visible = True
    End Sub

    Private Sub CloseButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.MouseLeave
        Me.Cursor = Cursors.Default
        btnClose.ForeColor = SystemColors.ControlDark
        lblCloseTxt.Visible = False
    End Sub

#End Region

#Region "Exception Handling"

    ''' <summary>
    ''' Joins the message, stack trace and target site into one line for the message boxes below. A
    ''' Nothing argument gives a fixed placeholder.
    ''' </summary>
    Private Function ExceptionMessage(ByVal ex As Exception) As String

        If Not ex Is Nothing Then
            Return "exception: " & ex.Message() & ", Stack: " & ex.StackTrace & ", TargetSite: " & ex.TargetSite().ToString
        End If

        Return "exception (no info available)"

    End Function

    ''' <summary>
    ''' The text is built before the Try, so the fallback box can reuse it. If the first box throws,
    ''' a plainer box with a different title is tried. An exception from that fallback is not caught
    ''' here.
    ''' </summary>
    Private Sub ThreadExceptionHandler(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Dim exMessage As String = ExceptionMessage(e.Exception)

        Try
            MsgBox("StatusWindow: Thread " & exMessage, _
                       MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, _
                       "A Problem Has Occurred")
        Catch ex As Exception
            'Non gui access.
            MsgBox(exMessage, _
                   MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, _
                   "Thread Exception")
        End Try
    End Sub

    ''' <summary>
    ''' Same two-stage message box as ThreadExceptionHandler, with the "Unhandled" prefix and title.
    ''' </summary>
    Private Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Dim exMessage As String = ExceptionMessage(e.ExceptionObject)

        Try
            MsgBox("StatusWindow: Unhandled " & exMessage, _
                   MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, _
                   "A Problem Has Occurred")
        Catch ex As Exception
            'Non gui access.
            MsgBox(exMessage, _
                   MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, _
                   "Unhandled Exception")
        End Try

    End Sub

#End Region

#Region "Manage Registration"
    ''' <summary>
    ''' Four paths by registration state. No registration opens the registration form and then
    ''' optionally the password dialog. Complete registration opens the account page. Partial
    ''' registration with an evaluation requested opens the password dialog. Partial without one
    ''' repeats the first path. The panels are then rebuilt, and after any password dialog the
    ''' checklist opens if activation became available.
    ''' </summary>
    Private Sub HandleManageRegistration()
        Dim DisplayPasswordDialog As Boolean
        DisplayPasswordDialog = False
        If Not m_Licensing.HaveRegistrationInformation(False) Then
            Dim NDRegistrationDialog As frmRegistration
            m_ProspectStateFlags = m_ProspectStateFlags Or _
                WelbeRa.FailedProspectStateFlags.ViewedRegistrationForm
            NDRegistrationDialog = New frmRegistration(m_Licensing)
            NDRegistrationDialog.ShowDialog()
            If NDRegistrationDialog.DisplayPasswordDialogOnExit Then
                Dim NDPasswordDialog As frmPassword
                NDPasswordDialog = New frmPassword(m_Licensing, False)
                NDPasswordDialog.ShowDialog()
                DisplayPasswordDialog = True
            End If
            ' RequestedRegistration is added only if the form actually led to an evaluation
            ' request.
            If m_Licensing.HaveRequestedEvaluation(clsNDLicensing_Enums.RalmeLio.CaldeNex, "") Then
                m_ProspectStateFlags = m_ProspectStateFlags Or _
                    WelbeRa.FailedProspectStateFlags.RequestedRegistration
            End If
        ElseIf m_Licensing.HaveRegistrationInformation(True) Then
            FileSystem_DisplayURLInBrowser(URL_MANAGE_SOLOSERVER, True)
        ElseIf m_Licensing.HaveRequestedEvaluation(clsNDLicensing_Enums.RalmeLio.CaldeNex, "") Then
            Dim NDPasswordDialog As frmPassword
            NDPasswordDialog = New frmPassword(m_Licensing, False)
            NDPasswordDialog.ShowDialog()
            DisplayPasswordDialog = True
        Else
            Dim NDRegistrationDialog As frmRegistration
            m_ProspectStateFlags = m_ProspectStateFlags Or _
                WelbeRa.FailedProspectStateFlags.ViewedRegistrationForm
            NDRegistrationDialog = New frmRegistration(m_Licensing)
            NDRegistrationDialog.ShowDialog()
            If NDRegistrationDialog.DisplayPasswordDialogOnExit Then
                Dim NDPasswordDialog As frmPassword
                NDPasswordDialog = New frmPassword(m_Licensing, False)
                NDPasswordDialog.ShowDialog()
                DisplayPasswordDialog = True
            End If
            If m_Licensing.HaveRequestedEvaluation(clsNDLicensing_Enums.RalmeLio.CaldeNex, "") Then
                m_ProspectStateFlags = m_ProspectStateFlags Or _
                    WelbeRa.FailedProspectStateFlags.RequestedRegistration
            End If
        End If

        ' Rebuilt after every path, including the browser one, before the follow-up activation
        ' check.
        UpdateDisplay()

        If DisplayPasswordDialog Then
            If m_Licensing.HaveProductActivationAvailable(clsNDLicensing_Enums.RalmeLio.CaldeNex, "", False, False) Then
                Dim NDActivationDialog As frmChecklistActivation
                NDActivationDialog = New frmChecklistActivation(m_Licensing)
                NDActivationDialog.ShowDialog()
                UpdateDisplay()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs CaldeNex once per Windows user. The NSInitialLaunch value is written only after a
    ''' successful run, so a failure leaves it empty and the run is tried again on the next launch.
    ''' Any non-empty value counts as done.
    ''' </summary>
    Public Function VerifyCaldeNexHasBeenRun(Optional ByRef errorMessage As String = "") As Boolean
        Dim returnValue As Boolean = True
        Dim exeFile As String

        ' Cleared first, so a caller never sees older text when the run is skipped because the
        ' marker already exists.
        errorMessage = ""
        Dim readValue As String = ""

        Dim registry As New clsNDRegistry
        registry.ReadValue(clsNDRegistry.HKeyFromEnum( _
            REGISTRY_KEY_USEROPTIONS), _
            REGISTRY_SUBKEY_USEROPTIONS, _
            REGISTRY_SUBKEY_USEROPTIONS_NSINITIALLAUNCH, _
            readValue, _
            "", _
            "")

        If readValue = "" Then
            ' Looked for beside this application. A missing file fails with a "File not found"
            ' message, which Load prefixes and shows in lblStatus.
            exeFile = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "CaldeNex.exe")
            If FileSystem_FileExists(exeFile, False, MAX_ATTEMPTS_ONEMINUTEMAX, BASEDELAY_IN_SECONDS_ONEMINUTEMAX, True) Then

                'Launches NS dde to create the NS Leads xml file in the appdata folder.
                If Not FileSystem_ExecuteCommand(exeFile, "/dde", errorMessage, False, True) Then
                    returnValue = False
                End If
            Else
                returnValue = False
                errorMessage = "File not found: " & exeFile
            End If
            ' The marker is written only when the run succeeded, and "1" is the value stored.
            If returnValue Then
                readValue = "1"
                registry.WriteValue(clsNDRegistry.HKeyFromEnum( _
                    REGISTRY_KEY_USEROPTIONS), _
                    REGISTRY_SUBKEY_USEROPTIONS, _
                    REGISTRY_SUBKEY_USEROPTIONS_NSINITIALLAUNCH, _
                    readValue, _
                    "")
            End If
        End If

        Return returnValue
    End Function

#End Region

End Class
