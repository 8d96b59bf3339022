''' <summary>
''' Activation and management of this computer's licences. The customer's products are listed with
''' the activations left, checked where this computer holds one; Apply claims a licence for each
''' newly checked product and releases the licence of each unchecked one. The licences found on
''' this computer are listed below, with any error the licence server or the files report.
''' </summary>
Friend Class frmChecklistActivation

    Private m_Licensing As clsNDLicensing
    Private m_ProductList As List(Of clsNDLicensing.NDProductListElement)

    Public Sub New(ByVal licensing As clsNDLicensing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Licensing = licensing

    End Sub

    Private Sub frmChecklistActivation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateDisplay()
    End Sub

    Private Sub UpdateDisplay()

        Dim productListError As String = ""
        Dim licenseListError As String = ""
        Dim productList As List(Of clsNDLicensing.NDProductListElement)

        Me.Cursor = Cursors.WaitCursor

        ' The licensing object refills its list on every call, so the form keeps its own copy.
        productList = m_Licensing.GetCustomerProductList(False, productListError, True)
        m_ProductList = New List(Of clsNDLicensing.NDProductListElement)
        If productList IsNot Nothing Then
            m_ProductList.AddRange(productList)
        End If

        clbProducts.Items.Clear()
        For Each product As clsNDLicensing.NDProductListElement In m_ProductList
            clbProducts.Items.Add(product.Description(True), product.HeldLocally)
        Next

        lstComputerLicenses.Items.Clear()
        For Each licenseName As String In m_Licensing.GetComputerLicenseNameList(False, licenseListError, clsNDLicensing_Enums.RalmeLio.CaldeNex)
            lstComputerLicenses.Items.Add(licenseName)
        Next

        ' The product list's error may already hold the licence list's.
        lblStatus.Text = productListError
        If licenseListError <> "" AndAlso Not productListError.Contains(licenseListError) Then
            lblStatus.Text &= If(productListError = "", "", vbCrLf) & licenseListError
        End If

        btnApply.Enabled = (m_ProductList.Count > 0)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim message As String = ""
        Dim failures As String = ""

        Me.Cursor = Cursors.WaitCursor
        For index As Integer = 0 To m_ProductList.Count - 1
            Dim product As clsNDLicensing.NDProductListElement = m_ProductList.Item(index)

            If clbProducts.GetItemChecked(index) AndAlso Not product.HeldLocally Then
                ' A product under a licence agreement of its own is claimed only once it is accepted.
                If m_Licensing.ProductRequiresLicenseAcceptance(product.m_RalmeLio) AndAlso _
                    MsgBox("Activating " & product.Description(False) & " requires that you accept its license agreement." & vbCrLf & vbCrLf & _
                           "Do you accept the license agreement?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "License Agreement") <> MsgBoxResult.Yes Then
                    Continue For
                End If
                If Not m_Licensing.ClaimLicenseIDForProduct(product, message) Then
                    failures &= product.Description(False) & ": " & message & vbCrLf
                End If

            ElseIf Not clbProducts.GetItemChecked(index) AndAlso product.HeldLocally Then
                If Not m_Licensing.ReleaseLicenseIDForProduct(product, message) Then
                    failures &= product.Description(False) & ": " & message & vbCrLf
                End If
            End If
        Next
        Me.Cursor = Cursors.Default

        If failures <> "" Then
            MsgBox("The licenses could not be changed as selected." & vbCrLf & vbCrLf & failures, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Activation Failed")
        End If

        UpdateDisplay()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub frmChecklistActivation_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' This works from any control because KeyPreview is on.
        If (e.KeyCode = Keys.Escape) Then Close()
    End Sub

End Class
