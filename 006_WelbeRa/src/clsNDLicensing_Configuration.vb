Imports System.IO
Imports com.softwarekey.Client.Licensing

''' <summary>
''' Licensing settings of one SOLO product, and where its licence files live. Licence files are
''' named "{product}_{licenseID}.lfx" and kept in the common licence folder
''' (CommonApplicationData\GallaVan\Licenses), the folder that the licence folder creator makes.
''' </summary>
Public Class clsNDLicensing_Configuration

    Private Const LICENSE_FOLDER_COMPANY As String = "GallaVan"
    Private Const LICENSE_FOLDER_NAME As String = "Licenses"
    Private Const LICENSE_FILE_SEPARATOR As String = "_"
    Private Const LICENSE_FILE_EXTENSION As String = ".lfx"

    ''' <summary>
    ''' A licence signed longer ago than this is refreshed when the server can be reached.
    ''' </summary>
    Private Const REFRESH_ATTEMPT_DAYS As Integer = 3
    ''' <summary>
    ''' A licence signed longer ago than this must be refreshed before it validates.
    ''' </summary>
    Private Const REFRESH_REQUIRE_DAYS As Integer = 14

    Private m_ProductID As clsNDLicensing_Enums.SOLOProductID
    Private m_NDMode As Boolean

    ''' <summary>
    ''' NDMode requires a refresh of the licence at every validation.
    ''' </summary>
    Public Sub New(ByVal productID As clsNDLicensing_Enums.SOLOProductID, ByVal ndMode As Boolean)
        m_ProductID = productID
        m_NDMode = ndMode
    End Sub

    Public Shared ReadOnly Property LicenseDirectory() As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), LICENSE_FOLDER_COMPANY, LICENSE_FOLDER_NAME)
        End Get
    End Property

    ''' <summary>
    ''' The licence ID after the separator, or 0 when the name does not hold one.
    ''' </summary>
    Public Shared Function ExtractLicenseIDFromLicenseFileName(ByVal fileName As String) As Integer
        Dim parts() As String = Path.GetFileNameWithoutExtension(fileName).Split(LICENSE_FILE_SEPARATOR.ToCharArray())
        Dim licenseID As Integer = 0

        If parts.Length <> 2 OrElse Not Integer.TryParse(parts(1), licenseID) Then
            licenseID = 0
        End If
        Return licenseID
    End Function

    ''' <summary>
    ''' The SOLO product before the separator, or Unset when the name holds no known product.
    ''' </summary>
    Public Shared Function ExtractSoloProductIDFromLicenseFileName(ByVal fileName As String) As clsNDLicensing_Enums.SOLOProductID
        Dim parts() As String = Path.GetFileNameWithoutExtension(fileName).Split(LICENSE_FILE_SEPARATOR.ToCharArray())
        Dim productID As Integer = 0

        If parts.Length = 2 AndAlso Integer.TryParse(parts(0), productID) _
        AndAlso [Enum].IsDefined(GetType(clsNDLicensing_Enums.SOLOProductID), productID) Then
            Return CType(productID, clsNDLicensing_Enums.SOLOProductID)
        End If
        Return clsNDLicensing_Enums.SOLOProductID.Unset
    End Function

    Public Function LicenseFilePath(ByVal licenseID As Integer) As String
        Return Path.Combine(LicenseDirectory, CInt(m_ProductID) & LICENSE_FILE_SEPARATOR & licenseID & LICENSE_FILE_EXTENSION)
    End Function

    ''' <summary>
    ''' The folder that activation makes sure of before it saves a licence file.
    ''' </summary>
    Public ReadOnly Property ApplicationDirectory() As String
        Get
            Return LicenseDirectory
        End Get
    End Property

    Public ReadOnly Property EncryptionKey() As String
        Get
            Return clsNDLicensing_Enums.EnvelopeKeyForSoloProductID(m_ProductID)
        End Get
    End Property

    Public ReadOnly Property ThisProductID() As Integer
        Get
            Return CInt(m_ProductID)
        End Get
    End Property

    Public ReadOnly Property ThisProductVersion() As String
        Get
            Return Application.ProductVersion
        End Get
    End Property

    Public ReadOnly Property SystemIdentifierAlgorithms() As List(Of SystemIdentifierAlgorithm)
        Get
            Return New List(Of SystemIdentifierAlgorithm)
        End Get
    End Property

    Public ReadOnly Property RefreshLicenseAlwaysRequired() As Boolean
        Get
            Return m_NDMode
        End Get
    End Property

    Public ReadOnly Property RefreshLicenseAttemptFrequency() As Integer
        Get
            Return REFRESH_ATTEMPT_DAYS
        End Get
    End Property

    Public ReadOnly Property RefreshLicenseRequireFrequency() As Integer
        Get
            Return REFRESH_REQUIRE_DAYS
        End Get
    End Property

End Class
