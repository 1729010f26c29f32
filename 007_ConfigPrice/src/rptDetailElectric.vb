' Prints the electrical data section for one job line item. At report start it loads performance
' rows for the global line item ID, parses that line item's parameter string into a
' clsJobLineItem, and hides the group header and detail for ACCA model codes or an empty electric
' code string. Detail1_Format then copies values from that same shared object into text boxes and
' sets visibility per voltage, electric heat, stages and SCCR. The group header's Format shows or
' hides its labels by gbPrintElectric. ReportStart must run before the format events, because they
' read the object it fills.
Option Explicit On
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Public Class rptDetailElectric
    ''' <summary>
    ''' Copy of gLineItemID taken at report start; it filters both the performance fill and the line
    ''' item lookup.
    ''' </summary>
    Private theLineItemID As Long
    ''' <summary>
    ''' Shared between ReportStart, which assigns Parameters, and the format handlers, which read
    ''' ElectricData. If no single line item row is found, Parameters is never assigned and the
    ''' handlers read a fresh instance.
    ''' </summary>
    Private tmpJobLineItem As New clsJobLineItem

    Private Sub rptElectricDetail_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        Try
            theLineItemID = gLineItemID
            ' A zero or negative ID loads the whole LineItemPerformance table instead of filtering
            ' it.
            If theLineItemID <= 0 Then
                LineItemPerformanceTableAdapter1.Fill(Unit_Configurator_SelectionsDataSet1.LineItemPerformance)
            Else
                ' CInt narrows the Long; an ID outside Int32 range throws OverflowException, which
                ' the Catch below reports.
                LineItemPerformanceTableAdapter1.FillByLineItemID(Unit_Configurator_SelectionsDataSet1.LineItemPerformance, CInt(theLineItemID))
            End If

            Dim liTa As New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
            Dim liDT As Unit_Configurator_SelectionsDataSet.LineItemsDataTable
            Dim liDR As DataRow

            ' The line item is queried twice, once to count and once to fill liDT. Only exactly
            ' one match goes on; zero or duplicate rows leave both sections at their designer
            ' visibility.
            If liTa.GetDataByLineItem(CInt(theLineItemID)).Count = 1 Then
                liDT = New Unit_Configurator_SelectionsDataSet.LineItemsDataTable
                liTa.FillByLineItem(liDT, CInt(theLineItemID))
                liDR = liDT.Rows(0)
                ' Only the first four characters are compared, so "ACCA1234" hides both sections.
                ' Exit Try skips the rest without entering the Catch.
                If Left(liDR("ModelCode").ToString, 4) = "ACCA" Then
                    ghDetails.Visible = False
                    Detail1.Visible = False
                    Exit Try
                Else
                    ghDetails.Visible = True
                    Detail1.Visible = True
                    ' Assigning Parameters is what fills ElectricData for the later format events;
                    ' a DBNull value makes CStr throw.
                    tmpJobLineItem.Parameters = CStr(liDR("LineItemParameters"))
                    ' An empty Codestring means there is no electric configuration to print, so
                    ' both sections are hidden.
                    If tmpJobLineItem.ElectricData.Codestring.Length = 0 Then
                        ghDetails.Visible = False
                        Detail1.Visible = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown in a message box and the report keeps running with whatever
            ' visibility was already set.
            modCommonTasks.MyMsgBox(String.Format("rptElectricDetail_ReportStart - Error=[{0}]", ex.Message))
        End Try
    End Sub

    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
        Try
            Dim Combine1, Combine2, Combine3, ShowStages, SCCRshow As Boolean
            ' When ReportStart hid the detail, nothing here is filled or toggled.
            If Me.Detail1.Visible = True Then
                txtubUnitFLA111.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage1.UFLA(1), 1)
                txtubUnitFLA121.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage2.UFLA(1), 1)
                txtubEHTotalKWV11.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage1.EHCapacity)
                txtubEHTotalKWV21.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage2.EHCapacity)
                txtubEHStages1.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Stages, , 0)
                txtubKW11.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage1.KW)
                txtubUnitFLA211.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage1.UFLA(2), 1)
                txtubEHFLA11.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage1.EHFLA(2), 1)
                txtubMCA11.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage1.MCA(2), 1)
                txtubMOPD11.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage1.MOPD(2), , 0)
                txtubKW21.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage2.KW)
                txtubUnitFLA221.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage2.UFLA(2), 1)
                txtubEHFLA21.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage2.EHFLA(2), 1)
                txtubMCA21.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage2.MCA(2), 1)
                txtubMOPD21.Text = modCommonTasks.RFormat(tmpJobLineItem.ElectricData.Voltage2.MOPD(2), , 0)

                ' Copies whatever text the bound voltage, phase and frequency boxes hold at this
                ' point into the ub copies.
                Me.txtubVOLTAGE11.Text = Me.txtVOLTAGE11.Text
                Me.txtubVOLTAGE21.Text = Me.txtVOLTAGE21.Text
                Me.txtubPhase1.Text = Me.txtPhase1.Text
                Me.txtubFrequency1.Text = Me.txtFrequency1.Text

                ' Not binds looser than = in VB, so this reads (Voltage <> 0) And gbPrintElectric.
                ' With Voltage1.Voltage 460 and printing on, Combine1 is True; with 0, every
                ' first-voltage box is hidden.
                If Not tmpJobLineItem.ElectricData.Voltage1.Voltage = 0 And gbPrintElectric Then
                    Combine1 = True
                Else
                    Combine1 = False
                End If
                Me.txtVOLTAGE11.Visible = Combine1
                Me.txtMotorHP1.Visible = Combine1
                Me.txtPhase1.Visible = Combine1
                Me.txtFrequency1.Visible = Combine1
                Me.txtMotorFLA11.Visible = Combine1
                Me.txtKW11.Visible = Combine1
                Me.txtEHFLA11.Visible = Combine1
                Me.txtubUnitFLA111.Visible = Combine1
                Me.txtMCA11.Visible = Combine1
                Me.txtMOPD11.Visible = Combine1

                ' Combine2 also limits the second-voltage heat total at the stages block below.
                If Not tmpJobLineItem.ElectricData.Voltage2.Voltage = 0 And gbPrintElectric Then
                    Combine2 = True
                Else
                    Combine2 = False
                End If
                Me.txtubUnitFLA121.Visible = Combine2
                Me.txtVOLTAGE21.Visible = Combine2
                Me.txtMotorFLA21.Visible = Combine2
                Me.txtKW21.Visible = Combine2
                Me.txtEHFLA21.Visible = Combine2
                Me.txtMCA21.Visible = Combine2
                Me.txtMOPD21.Visible = Combine2
                Me.txtubEHTotalKWV21.Visible = Combine2

                ' Keyed only on Voltage1.EHFLA(2), yet it controls the ub columns and circuit
                ' labels for both voltages.
                If Not tmpJobLineItem.ElectricData.Voltage1.EHFLA(2) = 0 And gbPrintElectric Then
                    Combine3 = True
                Else
                    Combine3 = False
                End If
                Me.txtubVOLTAGE11.Visible = Combine3
                Me.txtubVOLTAGE21.Visible = Combine3
                Me.txtubPhase1.Visible = Combine3
                Me.txtubFrequency1.Visible = Combine3
                Me.txtubKW11.Visible = Combine3
                Me.txtubUnitFLA211.Visible = Combine3
                Me.txtubEHFLA11.Visible = Combine3
                Me.txtubMCA11.Visible = Combine3
                Me.txtubMOPD11.Visible = Combine3
                Me.txtubKW21.Visible = Combine3
                Me.txtubUnitFLA221.Visible = Combine3
                Me.txtubEHFLA21.Visible = Combine3
                Me.txtubMCA21.Visible = Combine3
                Me.txtubMOPD21.Visible = Combine3
                Me.lblCkt1V1.Visible = Combine3
                Me.lblCkt1V2.Visible = Combine3
                Me.lblCkt2V1.Visible = Combine3
                Me.lblCkt2V2.Visible = Combine3

                ' Stages must exceed 1. With Stages = 2 and Combine2 False, the stage row and
                ' first-voltage total show while the second-voltage label and total stay hidden.
                If tmpJobLineItem.ElectricData.Stages > 1 And gbPrintElectric Then
                    ShowStages = True
                Else
                    ShowStages = False
                End If
                Me.lblStages.Visible = ShowStages
                Me.txtubEHStages1.Visible = ShowStages
                Me.lblEHTotalKWV1.Visible = ShowStages
                Me.lblEHTotalKWV2.Visible = ShowStages And Combine2
                Me.txtubEHTotalKWV11.Visible = ShowStages
                Me.txtubEHTotalKWV21.Visible = ShowStages And Combine2

                ' SCCR text is always set; its visibility comes from SCCRShow alone, not from
                ' gbPrintElectric.
                Me.txtSCCRMarked.Text = tmpJobLineItem.ElectricData.SCCRMark
                Me.txtSCCRRating.Text = CStr(tmpJobLineItem.ElectricData.SCCRValue)

                SCCRshow = tmpJobLineItem.ElectricData.SCCRShow
                Me.lblSCCRMarked.Visible = SCCRshow
                Me.lblSCCRRating.Visible = SCCRshow
                Me.txtSCCRMarked.Visible = SCCRshow
                Me.txtSCCRRating.Visible = SCCRshow

            End If
        Catch ex As Exception
            modCommonTasks.MyMsgBox(String.Format("rptDetailElectric-Detail1_Format - Error=[{0}]", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Shows the header labels when doShow is True and hides them when False. On False the SCCR
    ''' labels are not touched here; Detail1_Format sets them from SCCRShow.
    ''' </summary>
    Private Sub HideAllHdrControls(doShow As Boolean)
        Try
            Me.Label3.Visible = doShow
            Me.Label4.Visible = doShow
            Me.Label5.Visible = doShow
            Me.Label6.Visible = doShow
            Me.Label8.Visible = doShow

            Me.lbElectricalData.Visible = doShow
            Me.lblCapacity.Visible = doShow
            Me.lblEHFLA.Visible = doShow
            Me.lblElectricHeatCap.Visible = doShow
            Me.lblElectricHeatFLA.Visible = doShow
            Me.lblFanSpeed.Visible = doShow
            Me.lblFLA.Visible = doShow
            Me.lblFrequency.Visible = doShow
            Me.lblHP.Visible = doShow
            Me.lblPhase.Visible = doShow
            Me.lblUnitFLA.Visible = doShow
            Me.lblVoltage.Visible = doShow

            If doShow Then
                Me.lblSCCRMarked.Visible = tmpJobLineItem.ElectricData.SCCRShow
                Me.lblSCCRRating.Visible = tmpJobLineItem.ElectricData.SCCRShow
            End If

        Catch ex As Exception
            modCommonTasks.MyMsgBox(String.Format("rptDetailElectric->HideAllHdrControls - Error=[{0}]", ex.Message))
        End Try
    End Sub

    Private Sub ghDetails_Format(sender As Object, e As EventArgs) Handles ghDetails.Format
        ' Runs on each group header format, so the header labels follow the current value of
        ' gbPrintElectric.
        HideAllHdrControls(gbPrintElectric)
    End Sub

End Class
