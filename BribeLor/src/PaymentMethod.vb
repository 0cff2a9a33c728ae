' Edits one payment-method record held in row 0 of the "MethodDetail" table of a DataSet the
' caller fills before the form loads. On load the form saves layout positions and copies that row
' into the controls. Picking a method clears the fields and shows the cheque group, the card group
' or neither, moving the notes group to match. OK checks the cheque number, writes every control
' back into row 0 and returns DialogResult.OK, while Cancel returns without touching the row.
Imports DevExpress.XtraEditors
Public Class PaymentMethod

    Public Caller As String = ""
    ''' <summary>
    ''' Must already hold a "MethodDetail" table with at least one row, because LoadData and
    ''' btnOK_Click read and write row 0 directly.
    ''' </summary>
    Public dsPaymentMethodDetail As New DataSet

#Region "Form Variables"
    Private topLocation As Point
    Private notesOrigionalLocation As Point
    Private notesBottomLocation As Point
#End Region

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As PaymentMethod
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Builds a shared instance on first access and builds a new one whenever the held instance has
    ''' been disposed, so a closed form is never handed back.
    ''' </summary>
    Public Shared Property DefInstance() As PaymentMethod
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New PaymentMethod()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As PaymentMethod)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf PaymentMethod_Load
    End Sub

    Private Sub PaymentMethod_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The cheque group's designer position is the top slot that the card or notes group takes
        ' over when the cheque group is hidden.
        topLocation = grpCheque.Location
        notesOrigionalLocation = grpNotes.Location
        ' The notes group goes 6 pixels below the cheque group when a cheque is chosen.
        notesBottomLocation = New Point(grpCheque.Left, grpCheque.Bottom + 6)
        LoadData()
    End Sub

    Private Sub LoadData()
        ' Sets the method first because that raises SelectedIndexChanged, which runs ResetFields;
        ' the field values copied afterwards therefore survive the reset. A DBNull method makes
        ' CStr throw, and the Catch falls back to "Other".
        Try
            Me.cmbMethod.SelectedItem = CStr(Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PaymentMethod"))
        Catch ex As Exception
            Me.cmbMethod.SelectedItem = "Other"
        End Try
        Me.txtChequeNo.Text = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("ChequeNo").ToString()
        Me.cmbBanks.Text = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankName").ToString()
        Me.txtAccountNumber.Text = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountNumber").ToString()
        Me.txtTitle.Text = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountName").ToString()
        ' Setting the cheque date raises dtpChequeDate_ValueChanged, which recomputes PDC. The
        ' stored PDC loaded on the next line overrides that value.
        If Not IsDBNull(Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("ChequeDate")) Then Me.dtpChequeDate.Value = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("ChequeDate")
        If Not IsDBNull(Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PDC")) Then Me.chkPDC.Checked = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PDC")
        Me.txtCardNo.Text = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CreditOrDebitCardNo").ToString()
        Me.txtCardType.Text = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CreditOrDebitCardType").ToString()
        If Not IsDBNull(Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CardExpiryDate")) Then Me.dtpCardExpiryDate.Value = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CardExpiryDate")
        Me.txtNotes.Text = Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("Notes").ToString()
    End Sub

    ''' <summary>
    ''' ResetFields resets the cheque date to today, which through ValueChanged also clears PDC. The
    ''' expiry date resets to the first of the current month.
    ''' </summary>
    Private Sub ResetFields()
        Me.txtChequeNo.Text = ""
        Me.cmbBanks.Text = ""
        Me.dtpChequeDate.Value = Today
        Me.chkPDC.Checked = False
        Me.txtCardNo.Text = ""
        Me.txtCardType.Text = ""
        Me.txtTitle.Text = ""
        Me.txtAccountNumber.Text = ""
        Me.dtpCardExpiryDate.Value = New DateTime(Today.Year, Today.Month, 1)
        Me.txtNotes.Text = ""
    End Sub

#Region "Control Events"
    Private Sub cmbMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMethod.SelectedIndexChanged
        ResetFields()

        ' For both card types the card group moves into the cheque group's slot and notes return
        ' to their designer position. Cash and any unmatched item put notes in the top slot.
        If Me.cmbMethod.SelectedItem = "Cash" Then
            grpCheque.Visible = False
            grpCard.Visible = False
            grpNotes.Location = topLocation
        ElseIf Me.cmbMethod.SelectedItem = "Cheque" Then
            grpCheque.Visible = True
            grpCard.Visible = False
            grpNotes.Location = notesBottomLocation
        ElseIf Me.cmbMethod.SelectedItem = "Credit Card" Then
            grpCheque.Visible = False
            grpCard.Visible = True
            grpCard.Location = topLocation
            grpNotes.Location = notesOrigionalLocation
        ElseIf Me.cmbMethod.SelectedItem = "Debit Card" Then
            grpCheque.Visible = False
            grpCard.Visible = True
            grpCard.Location = topLocation
            grpNotes.Location = notesOrigionalLocation
        Else
            grpCheque.Visible = False
            grpCard.Visible = False
            grpNotes.Location = topLocation
            ' Any item other than the four named methods is forced to show as "Other".
            Me.cmbMethod.SelectedItem = "Other"
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only cheques need a number. The dialog stays open with focus on that field until one is
        ' entered.
        If Me.cmbMethod.SelectedItem = "Cheque" And Me.txtChequeNo.Text.Trim = String.Empty Then
            ShowMessageToast(Me, "Please provide Cheque Number.", JellyEntityFormSimple.ToastPosition.ScreenCenter, JellyEntityFormSimple.ToastIcon.Information)
            Me.txtChequeNo.Focus()
            Exit Sub
        End If
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PaymentMethod") = Me.cmbMethod.SelectedItem
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("ChequeNo") = Me.txtChequeNo.Text
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankName") = Me.cmbBanks.Text
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountName") = Me.txtTitle.Text
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("BankAccountNumber") = Me.txtAccountNumber.Text
        ' The cheque date is written for every method. After a reset that date is today.
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("ChequeDate") = Me.dtpChequeDate.Value
        ' PDC is stored as true only for cheques.
        If Me.cmbMethod.SelectedItem <> "Cheque" Then
            Me.chkPDC.Checked = False
        End If
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("PDC") = Me.chkPDC.Checked
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CreditOrDebitCardNo") = Me.txtCardNo.Text
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CreditOrDebitCardType") = Me.txtCardType.Text
        ' Only month and year of the expiry matter. For example, 17 March 2025 is stored as 1
        ' March 2025.
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("CardExpiryDate") = New DateTime(Me.dtpCardExpiryDate.Value.Date.Year, Me.dtpCardExpiryDate.Value.Date.Month, 1)
        Me.dsPaymentMethodDetail.Tables("MethodDetail").Rows(0).Item("Notes") = Me.txtNotes.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub dtpChequeDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpChequeDate.ValueChanged
        ' Only a date strictly after today marks the cheque as post-dated. Tomorrow checks the
        ' box, while today clears it.
        If Me.dtpChequeDate.Value.Date > Today.Date Then
            Me.chkPDC.Checked = True
        Else
            Me.chkPDC.Checked = False
        End If
    End Sub
#End Region

End Class
