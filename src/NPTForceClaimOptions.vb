''' <summary>
''' A modal dialog that collects a drug name, the last prescription (a script date or a third-party
''' prescriber), and up to two monitoring entries for the patient whose name and birth date it
''' shows. After the dialog closes, callers check DialogResult to tell OK from Cancel and then read
''' the entries through the read-only properties. Edits to the drug, prescription and first
''' monitoring fields rerun ValidateButton, which enables OK only when the required fields are
''' filled. The change handlers keep the script date and the third-party checkbox mutually
''' exclusive.
''' </summary>
Public Class NPTForceClaimOptions

    Public ReadOnly Property DrugName() As String
        Get
            Return Me.TextBoxDrug.Text
        End Get
    End Property

    Public ReadOnly Property PrescriptionDate() As Date
        Get
            Return Me.DateTimePickerScript.Value
        End Get
    End Property

    Public ReadOnly Property Prescribing() As String
        Get
            ' A checked script date wins over the third-party option. If neither is set, an empty
            ' string is returned.
            If Me.DateTimePickerScript.Checked Then
                Return "Last prescription issued on " & Me.DateTimePickerScript.Value.ToString("dd/MM/yyyy")
            ElseIf Me.CheckBox3rdParty.Checked Then
                Return "Last prescription issued by third party: " & Me.TextBox3rdParty.Text
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property MonitoringDate() As Date
        Get
            Return Me.DateTimePickerMonitoring.Value
        End Get
    End Property

    Public ReadOnly Property MonitoringText() As String
        Get
            Return Me.CmboMonitoring1.Text
        End Get
    End Property

    Public ReadOnly Property MonitoringDate2() As Date
        Get
            If Me.DateTimePickerMonitoring2.Checked Then
                Return Me.DateTimePickerMonitoring2.Value
            Else
                ' An unchecked second monitoring date is returned as the fixed date 1 January 1899
                ' instead of the picker's current value.
                Return New Date(1899, 1, 1)
            End If
        End Get
    End Property

    Public ReadOnly Property MonitoringText2() As String
        Get
            Return Me.CmboMonitoring2.Text
        End Get
    End Property

    Public Sub New(ByVal Surname As String, ByVal Forename As String, ByVal DateOfBirth As Date)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.LabelName.Text = Surname & ", " & Forename
        Me.LabelDateOfBirth.Text = DateOfBirth.ToString("dd/MM/yyyy")

        ' Defaulting to Cancel means that closing the form any way other than OK reports Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Public Sub ValidateButton()
        ' VB And/Or evaluate both sides, and And binds tighter than Or, so the prescription test
        ' is: script checked Or (third-party checked And name non-empty). For example, with the
        ' script unchecked, the box ticked and the name empty, OK stays disabled. The second
        ' monitoring pair is not required.
        Me.ButtonOk.Enabled = _
      (Me.TextBoxDrug.Text <> "" And (Me.DateTimePickerScript.Checked Or Me.CheckBox3rdParty.Checked And (Me.TextBox3rdParty.Text <> "")) And (Me.DateTimePickerMonitoring.Checked And (Me.CmboMonitoring1.Text <> "")))
        
    End Sub

    Private Sub TextBoxDrug_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDrug.TextChanged
        Me.ValidateButton()
    End Sub

    Private Sub DateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerScript.ValueChanged, DateTimePickerMonitoring.ValueChanged
        Me.ValidateButton()
        ' This also runs when the monitoring picker changes. A checked script date clears the
        ' third-party option.
        If Me.DateTimePickerScript.Checked Then
            Me.CheckBox3rdParty.Checked = False

        End If
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TextBox3rdParty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3rdParty.TextChanged
        ' Typing a prescriber name ticks the box and unchecks the script date. Clearing the name
        ' unticks the box.
        If Me.TextBox3rdParty.Text = "" Then
            Me.CheckBox3rdParty.Checked = False
        Else
            Me.CheckBox3rdParty.Checked = True
            Me.DateTimePickerScript.Checked = False
        End If
        Me.ValidateButton()
    End Sub

    Private Sub CheckBox3rdParty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3rdParty.CheckedChanged
        ' This also fires when the box is set from code. Validation is left to the Click handler.
        If Me.CheckBox3rdParty.Checked Then
            Me.DateTimePickerScript.Checked = False
        End If
    End Sub

    Private Sub CheckBox3rdParty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3rdParty.Click
        Me.ValidateButton()
    End Sub

    Private Sub CmboMonitoring1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmboMonitoring1.SelectedIndexChanged
        Me.ValidateButton()
    End Sub

End Class
