Friend Class clsNDWebClient
    Inherits System.Net.WebClient

    Private m_TimeoutInMilliseconds As Integer = 0
    Private m_DownloadCompleted As Boolean = False
    Private m_RequestStartUTCTime As DateTime = DATE_ZERO

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal timeoutInMilliseconds As Integer)
        MyBase.New()
        m_TimeoutInMilliseconds = timeoutInMilliseconds
    End Sub

    Public ReadOnly Property DownloadCompleted() As Boolean
        Get
            Return m_DownloadCompleted
        End Get
    End Property

    Public ReadOnly Property ElapsedTimeInMilliseconds() As Integer
        Get
            If (m_RequestStartUTCTime <> DATE_ZERO) Then
                Dim timeSpan As TimeSpan = DateTime.UtcNow.Subtract(m_RequestStartUTCTime)
                Return CInt(timeSpan.TotalMilliseconds)
            Else
                Return 0
            End If
        End Get
    End Property

    Public Property Timeout() As Integer
        Get
            Return m_TimeoutInMilliseconds
        End Get
        Set(ByVal Value As Integer)
            m_TimeoutInMilliseconds = Value
        End Set
    End Property

    Protected Overrides Function GetWebRequest(ByVal address As System.Uri) As System.Net.WebRequest
        Dim objWebRequest As System.Net.WebRequest = MyBase.GetWebRequest(address)
        If m_TimeoutInMilliseconds <> 0 Then
            objWebRequest.Timeout = m_TimeoutInMilliseconds
        End If
        m_RequestStartUTCTime = DateTime.UtcNow
        Return objWebRequest
    End Function

    Private Sub clsNDWebClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles Me.DownloadFileCompleted
        m_DownloadCompleted = True
    End Sub

End Class
