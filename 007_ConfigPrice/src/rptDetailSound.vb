''' <summary>
''' Prints a line item's sound data, nine Lw and nine LwA values, only when the item qualifies. At
''' report start the performance rows are loaded for the global line item ID, or every row when that
''' ID is zero or less. The group header handler reads the line item record, loads its parameter
''' string into the shared tmpJobLineItem and sets the shared bShowSound flag. The detail handler
''' then fills the sound boxes from that same object and works the flag out again. Each handler
''' catches its own errors and shows them in a message box instead of raising them.
''' </summary>
Public Class rptDetailSound
	Dim theLineItemID As Long
	Dim tmpJobLineItem As New clsJobLineItem
	Dim bShowSound As Boolean

	Private Sub rptSoundDetail_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
		Try
			' The global is copied once so that both format handlers query with the same ID.
			theLineItemID = gLineItemID

			' An ID of zero or less fills the table with every performance row, not just one
			' item's rows.
			If theLineItemID <= 0 Then
				LineItemPerformanceTableAdapter1.Fill(Unit_Configurator_SelectionsDataSet1.LineItemPerformance)
			Else
				LineItemPerformanceTableAdapter1.FillByLineItemID(Unit_Configurator_SelectionsDataSet1.LineItemPerformance, CInt(theLineItemID))
			End If

		Catch ex As Exception
			MyMsgBox($"rptDetailSound-rptSoundDetail_ReportStart - Error=[{ex.Message}]")
		End Try
	End Sub

	Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
		Try

			' DriveType is read from the Parameters string that ghDetails_Format loaded; if that
			' handler did not load it, the object keeps whatever values it held before.
			If tmpJobLineItem.DriveType = "Belt" Then
				' Indexes 0 to 7 follow the eight band columns in the header, 63 Hz to 8K, and
				' index 8 feeds the Overall column.
				Me.txtLw0.Text = tmpJobLineItem.Blower.SoundLw(0)
				Me.txtLw1.Text = tmpJobLineItem.Blower.SoundLw(1)
				Me.txtLw2.Text = tmpJobLineItem.Blower.SoundLw(2)
				Me.txtLw3.Text = tmpJobLineItem.Blower.SoundLw(3)
				Me.txtLw4.Text = tmpJobLineItem.Blower.SoundLw(4)
				Me.txtLw5.Text = tmpJobLineItem.Blower.SoundLw(5)
				Me.txtLw6.Text = tmpJobLineItem.Blower.SoundLw(6)
				Me.txtLw7.Text = tmpJobLineItem.Blower.SoundLw(7)
				Me.txtLwOverall.Text = tmpJobLineItem.Blower.SoundLw(8)

				Me.txtLwA0.Text = tmpJobLineItem.Blower.SoundLwA(0)
				Me.txtLwA1.Text = tmpJobLineItem.Blower.SoundLwA(1)
				Me.txtLwA2.Text = tmpJobLineItem.Blower.SoundLwA(2)
				Me.txtLwA3.Text = tmpJobLineItem.Blower.SoundLwA(3)
				Me.txtLwA4.Text = tmpJobLineItem.Blower.SoundLwA(4)
				Me.txtLwA5.Text = tmpJobLineItem.Blower.SoundLwA(5)
				Me.txtLwA6.Text = tmpJobLineItem.Blower.SoundLwA(6)
				Me.txtLwA7.Text = tmpJobLineItem.Blower.SoundLwA(7)
				Me.txtLwAOverall.Text = tmpJobLineItem.Blower.SoundLwA(8)

				bShowSound = True
			ElseIf tmpJobLineItem.DriveType = "Direct" Then
				bShowSound = False
			Else
				bShowSound = False
			End If
			'---------------------------------
			If tmpJobLineItem.UnitType = "HH" Then bShowSound = False
			If tmpJobLineItem.UnitType = "ND" Then bShowSound = False
			' These checks run after the drive check, so each one can still hide data. For
			' example, UnitType HH with a Belt drive fills all eighteen boxes but leaves them
			' invisible.
			If gbPrintSound = False Then bShowSound = False
			'---------------------------------
			lblLw.Visible = bShowSound
			lblLwA.Visible = bShowSound
			lblSPL.Visible = bShowSound
			lblSPLaW.Visible = bShowSound
			
			Me.txtLw0.Visible = bShowSound
			Me.txtLw1.Visible = bShowSound
			Me.txtLw2.Visible = bShowSound
			Me.txtLw3.Visible = bShowSound
			Me.txtLw4.Visible = bShowSound
			Me.txtLw5.Visible = bShowSound
			Me.txtLw6.Visible = bShowSound
			Me.txtLw7.Visible = bShowSound
			Me.txtLwOverall.Visible = bShowSound

			Me.txtLwA0.Visible = bShowSound
			Me.txtLwA1.Visible = bShowSound
			Me.txtLwA2.Visible = bShowSound
			Me.txtLwA3.Visible = bShowSound
			Me.txtLwA4.Visible = bShowSound
			Me.txtLwA5.Visible = bShowSound
			Me.txtLwA6.Visible = bShowSound
			Me.txtLwA7.Visible = bShowSound
			Me.txtLwAOverall.Visible = bShowSound

			' The disclaimer follows the same flag, so it prints only beside visible sound data.
			lblDisclaimer.Visible = bShowSound
		Catch ex As Exception
			MyMsgBox($"rptDetailSound->Detail1_Format - Error=[{ex.Message}]")
		End Try
	End Sub

	Private Sub ghDetails_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ghDetails.Format
		Try
			Dim cTable As New Unit_Configurator_SelectionsDataSetTableAdapters.LineItemsTableAdapter
			Me.ghDetails.Visible = True
            ' Only an exact single match is read. With zero rows or several rows the block is
            ' skipped, and bShowSound keeps its earlier value, which is False until something sets
            ' it.
            If cTable.GetDataByLineItem(CInt(theLineItemID)).Count = 1 Then
                Dim aTable As New Unit_Configurator_SelectionsDataSet.LineItemsDataTable
                cTable.FillByLineItem(aTable, CInt(theLineItemID))
                With aTable.Rows(0)
                    ' A model code beginning with ACCA never shows sound, and its parameters are
                    ' not loaded into tmpJobLineItem.
                    If Left(.Item("ModelCode").ToString, 4) = "ACCA" Then
                        bShowSound = False
                    Else
                        ' Loading Parameters here gives Detail1_Format the DriveType and UnitType
                        ' it reads later.
                        tmpJobLineItem.Parameters = CStr(.Item("LineItemParameters"))
                        If tmpJobLineItem.DriveType = "Belt" Then
                            bShowSound = True
                        Else
                            bShowSound = False
                        End If
                    End If
                    If tmpJobLineItem.UnitType = "HH" Then bShowSound = False
                    If tmpJobLineItem.UnitType = "ND" Then bShowSound = False
                End With
            End If
            ' The global print switch overrides every earlier decision, including a Belt unit
            ' found above.
            If gbPrintSound = False Then bShowSound = False
            Me.ghDetails.Visible = bShowSound
            Me.lbSoundData.Visible = bShowSound
			Me.Label1.Visible = bShowSound
			Me.Label2.Visible = bShowSound
			Me.Label3.Visible = bShowSound
			Me.Label4.Visible = bShowSound
			Me.Label5.Visible = bShowSound
			Me.Label6.Visible = bShowSound
			Me.Label7.Visible = bShowSound
			Me.Label8.Visible = bShowSound
			Me.Label9.Visible = bShowSound
			Me.Label10.Visible = bShowSound
		Catch ex As Exception
			MyMsgBox($"rptDetailSound->ghDetails_Format - Error=[{ex.Message}]")
		End Try

	End Sub

End Class
