Option Strict Off
Option Explicit On

''' <summary>
''' Sets the job's freight: the standard or expedited rate of the ship-to ZIP code's freight zone,
''' or a custom rate, each a percent of the list price. The job keeps the rate as a fraction.
''' </summary>
Public Class dlgFreight

    ' Percent rates of the zone found for the ZIP code, as LookupFreightZone gives them.
    Private mdblStdRate As Double
    Private mdblExpRate As Double

    ''' <summary>
    ''' The dialog is shown again for every preview, so it starts from the job each time it shows.
    ''' </summary>
    Private Sub dlgFreight_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        txtZipCode.Text = dlgJob.txtShipToZipCode.Text
        optFreight.Value = gTheJob.FreightOption
        If gTheJob.FreightOption = 2 Then txtCustomRate.Text = CStr(gTheJob.FreightRate * 100)
        txtCustomRate.Enabled = (optFreight.CheckedIndex = 2)
        LookupRates()
    End Sub

    Private Sub LookupRates()
        Dim iStdZone, iExpZone As Integer
        LookupFreightZone(Trim(txtZipCode.Text), iStdZone, mdblStdRate, iExpZone, mdblExpRate)
        lblStandardRate.Text = String.Format("Zone {0}: {1} %", iStdZone, mdblStdRate)
        lblExpeditedRate.Text = String.Format("Zone {0}: {1} %", iExpZone, mdblExpRate)
    End Sub

    Private Sub txtZipCode_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZipCode.ValueChanged
        LookupRates()
    End Sub

    Private Sub optFreight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFreight.ValueChanged
        txtCustomRate.Enabled = (optFreight.CheckedIndex = 2)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim dblRate As Double
        Select Case optFreight.CheckedIndex
            Case 1
                dblRate = mdblExpRate
            Case 2
                dblRate = Val(txtCustomRate.Text)
            Case Else
                dblRate = mdblStdRate
        End Select
        gTheJob.FreightOption = Math.Max(optFreight.CheckedIndex, 0)
        gTheJob.FreightRate = dblRate / 100
        gTheJob.FreightCharge = gTheJob.ListPrice * gTheJob.FreightRate
        If dlgJob.txtShipToZipCode.Text <> txtZipCode.Text Then dlgJob.txtShipToZipCode.Text = txtZipCode.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
