Imports Microsoft.VisualBasic
Imports com.softwarekey.Client.Licensing
Imports com.softwarekey.Client.WebService

Public Class clsNDLicensing_License
    Inherits License

    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Private m_LicensingConfiguration As clsNDLicensing_Configuration
    Private m_LicenseFilePath As String
    Private m_LocalLicenseID As Integer
    ''' <summary>
    ''' One helper is shared by all instances. Its LastError is copied right after a failed create.
    ''' </summary>
    Private Shared m_WebServiceHelper As New clsNDLicensing_WebServiceHelper

    Public Sub New(ByVal licensingConfiguration As clsNDLicensing_Configuration)
        MyBase.New(licensingConfiguration.EncryptionKey, True, True, _
              licensingConfiguration.ThisProductID, _
              licensingConfiguration.ThisProductVersion, _
              licensingConfiguration.SystemIdentifierAlgorithms)

        m_LicensingConfiguration = licensingConfiguration
        m_LicenseFilePath = ""
        m_LocalLicenseID = 0
    End Sub

    ''' <summary>
    ''' An attempt is due only when always required or when RefreshLicenseAttemptFrequency is above
    ''' zero. With 3 days for attempts and 14 for the requirement, a license signed 5 days ago is
    ''' due. With the attempt frequency at 0, age never makes it due.
    ''' </summary>
    Private ReadOnly Property IsRefreshLicenseAttemptDue() As Boolean
        Get
            Dim ts As TimeSpan
            ts = DateTime.UtcNow.Subtract(SignatureDate)
            With m_LicensingConfiguration
                If .RefreshLicenseAlwaysRequired Then
                    Return True
                End If

                If .RefreshLicenseAttemptFrequency > 0 Then
                    If ts.TotalDays > .RefreshLicenseAttemptFrequency Then
                        Return True
                    End If

                    If .RefreshLicenseRequireFrequency > 0 Then
                        If ts.TotalDays > .RefreshLicenseRequireFrequency Then
                            Return True
                        End If
                    End If
                End If
            End With

            Return False
        End Get
    End Property

    ''' <summary>
    ''' With RefreshLicenseRequireFrequency at 14, a signature 15 days old makes the refresh
    ''' required. At 0, only RefreshLicenseAlwaysRequired makes it required.
    ''' </summary>
    Private ReadOnly Property IsRefreshLicenseRequired() As Boolean
        Get
            Dim ts As TimeSpan
            ts = DateTime.UtcNow.Subtract(SignatureDate)

            With m_LicensingConfiguration
                If .RefreshLicenseAlwaysRequired Or (.RefreshLicenseRequireFrequency > 0 And _
                   ts.TotalDays > .RefreshLicenseRequireFrequency) Then
                    Return True
                End If
            End With

            Return False
        End Get
    End Property

    Friend Function ActivateOnline(ByVal licenseId As Integer, ByVal password As String) As Boolean
        Dim xmlLicenseFileData As String

        xmlLicenseFileData = ""

        'make sure the application directory exists (creates if not)
        If Not FileSystem_FolderExists(m_LicensingConfiguration.ApplicationDirectory, True, False, 10, 1.0F, True) Then Return False

        Dim activationServiceObject As XmlActivationService.XmlActivationService = m_WebServiceHelper.CreateXmlActivationServiceObject()
        If activationServiceObject Is Nothing Then
            LastError = m_WebServiceHelper.LastError
            Return False
        End If

        'Then send the activation request
        If Not ActivateInstallationLicenseFile(licenseId, password, activationServiceObject, xmlLicenseFileData) Then
            Return False
        End If

        ' Must come before SaveLicenseFile, which builds the file path from this ID when the base
        ' LicenseID is still 0.
        m_LocalLicenseID = licenseId

        Return SaveLicenseFile(xmlLicenseFileData)
    End Function

    ''' <summary>
    ''' An end date of Nothing, 1/1/1900 or anything up to 1/1/2000 counts as no maintenance end, so
    ''' the check returns False.
    ''' </summary>
    Friend Function DateIsOutOfMaintenance(ByVal checkDate As DateTime) As Boolean
        If EffectiveEndDate <> #1/1/1900# AndAlso _
           EffectiveEndDate <> Nothing AndAlso _
           EffectiveEndDate > #1/1/2000# Then
            Return EffectiveEndDate < checkDate
        End If
        Return False
    End Function

    Friend Function DeactivateOnline() As Boolean
        Dim InstallationDeactivationWorked As Boolean
        Dim ServiceObject As XmlActivationService.XmlActivationService = m_WebServiceHelper.CreateXmlActivationServiceObject()

        If ServiceObject Is Nothing Then
            LastError = m_WebServiceHelper.LastError
            Return False
        End If

        InstallationDeactivationWorked = DeactivateInstallation(ServiceObject)

        If InstallationDeactivationWorked Then
            'Make sure the local license file is deleted.
            Dim LicFileDeleteResult As String
            LicFileDeleteResult = ""
            ' The delete result is ignored, so the return value reflects only the online
            ' deactivation.
            FileSystem_RemoveFile(LicenseFilePath(), LicFileDeleteResult, False)
        End If

        Return InstallationDeactivationWorked
    End Function

    ''' <summary>
    ''' The path is cached on the first call and never recomputed. Before the base LicenseID is
    ''' known, it is built from m_LocalLicenseID, so that field must be set first.
    ''' </summary>
    Private Function LicenseFilePath() As String
        If m_LicenseFilePath = "" Then
            Dim LicenseID As Integer
            LicenseID = MyBase.LicenseID
            If LicenseID = 0 Then
                LicenseID = m_LocalLicenseID
            End If
            m_LicenseFilePath = m_LicensingConfiguration.LicenseFilePath(LicenseID)
        End If
        Return m_LicenseFilePath
    End Function

    Friend Function LoadLicenseFile(ByVal filePath As String) As Boolean
        LoadLicenseFile = LoadFile(filePath)
        ' The path is kept even when LoadFile fails.
        m_LicenseFilePath = filePath
    End Function

    Public Function RalmeLioAndLevel(ByRef productID As clsNDLicensing_Enums.RalmeLio, ByRef _
           productLevel As clsNDLicensing_Enums.NDProductLevel) As Boolean
        RalmeLioAndLevel = clsNDLicensing_Enums.SoloProductOptionIDToRalmeLioAndLevel(SOLOProductOptionID, _
                                   productID, productLevel)
    End Function

    ''' <summary>
    ''' Returns True unless a step fails. An exception returns False without setting LastError.
    ''' </summary>
    Friend Overloads Function RefreshLicense() As Boolean
        RefreshLicense = True
        Try
            'get a reference to the license file service
            Dim RefreshLicenseServiceObject As XmlLicenseFileService.XmlLicenseFileService
            RefreshLicenseServiceObject = m_WebServiceHelper.CreateXmlLicenseFileServiceObject()

            If RefreshLicenseServiceObject Is Nothing Then
                LastError = m_WebServiceHelper.LastError
                Return False
            End If

            'if we get here, then we're good to make the call

            Dim xmlLicenseFileData As String
            xmlLicenseFileData = ""

            Dim RefreshSuccess As Boolean
            RefreshSuccess = RefreshLicense(RefreshLicenseServiceObject, xmlLicenseFileData)
            If Not RefreshSuccess Then
                If LastError.ExtendedErrorNumber = 5010 Or _
                   LastError.ExtendedErrorNumber = 5015 Or _
                   LastError.ExtendedErrorNumber = 5016 Or _
                   LastError.ExtendedErrorNumber = 5017 Then
                    'Delete the license file if the server told us that our license file was not found (e.g.,
                    'no longer exists; perhaps due to reinstallation/decommissioning of the installation/license 
                    'or a referenced license request corresponding to the LicensePurchaseID created as a QA Control).
                    System.IO.File.Delete(LicenseFilePath)
                End If
                Return False
            End If

            'If the refresh is successful, then save it down to disk
            If Not SaveLicenseFile(xmlLicenseFileData) Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function SaveLicenseFile(ByVal lfContent As String) As Boolean
        SaveLicenseFile = True
        Try
            ' Overwrites an existing license file.
            System.IO.File.WriteAllText(LicenseFilePath, lfContent)
        Catch ex As Exception
            ' Any write failure is reported as error 9201, wrapping the exception.
            LastError = New LicenseError(9201, ex)
            Return False
        End Try
    End Function

    Public ReadOnly Property SOLOProductID() As clsNDLicensing_Enums.SOLOProductID
        Get
            ' CType to an enum does not check the value, so an unlisted product ID passes through
            ' unchanged.
            Return CType(MyBase.Product.ProductID, clsNDLicensing_Enums.SOLOProductID)
        End Get
    End Property

    Public ReadOnly Property SOLOProductOptionID() As clsNDLicensing_Enums.SOLOProductOptionID
        Get
            Return CType(MyBase.ProductOption.ProdOptionID, clsNDLicensing_Enums.SOLOProductOptionID)
        End Get
    End Property

    Friend Function Validate() As Boolean
        ' AndAlso runs RefreshLicense only when an attempt is due, and checks
        ' IsRefreshLicenseRequired only after a failed refresh, so a successful refresh always
        ' goes on to validation.
        If IsRefreshLicenseAttemptDue AndAlso Not RefreshLicense() AndAlso IsRefreshLicenseRequired Then
            'If the RefreshLicense attempt failed but wasn't required right now, then we'll
            'try to validate the current license with the data we have 
            '(i.e, if the attempt failed, but the refresh was not required at this moment, we don't
            ' return false... so we continue on with license validation. 
            '(However, if the attempt failed but the refresh is required now,
            'then we return False and don't try to validate the license file with potentially
            'dangerous/stale data.)
            Return False
        End If

        ' Validators run in order: clock, then product, then machine identifiers. The first
        ' failure stops the loop and its LastError is reported.
        Dim Validator As New List(Of SystemValidation)
        Validator.Add(New SystemClockValidation)
        Validator.Add(New LicenseProductValidation(Me, ThisProductID))
        Validator.Add(New SystemIdentifierValidation(AuthorizedIdentifiers, CurrentIdentifiers, -1))

        For Each SystemValidator As SystemValidation In Validator
            If Not SystemValidator.Validate() Then
                LastError = SystemValidator.LastError
                Return False
            End If
        Next

        Return True
    End Function

End Class
