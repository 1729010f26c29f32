Namespace Tests

    ''' <summary>The main window's start-up settings (ModMain.InitializeMain), its mixed-air calculator (Ctrl+M) and Options.</summary>
    Public Class MainTests
        Implements IClassFixture(Of TestDatabases)

        Public Sub New(databases As TestDatabases)
            AppDomain.CurrentDomain.SetData("DataDirectory", databases.Folder)
            gbShowExpirationMsg = False
        End Sub

        <Fact>
        Public Sub InitializeMainReadsSavedSettingsAndFallsBackToTheDefaults()
            Dim title As String = My.MyProject.Application.Info.Title
            DBVersion_Lookup()
            SaveSetting(title, "Options", "FirstRun", "False")
            SaveSetting(title, "Options", "CompanyName", "Test Co")
            SaveSetting(title, "Defaults", "CoolEWT", "44")
            Try
                InitializeMain()
                Assert.Equal("Test Co", gsCompanyName)
                Assert.Equal(44.0, gDCoolEWT)
                ' Nothing saved: the branding's city and the coil defaults.
                Assert.Equal(gVersionCity, gsCity)
                Assert.Equal(80.0, gDCoolEDB)
            Finally
                DeleteSetting(title)
            End Try
        End Sub

        <Fact>
        Public Sub MixedAirOfTwoStreamsGivesTheMixedDryBulbAndHumidityRatio()
            ' 1000 CFM outside air at 95/78 F and 3000 CFM return air at 75/62.5 F, at sea level: 80 F, 0.011 lb/lb.
            Using calculator As New dlgMixedAir()
                calculator.optSingleMixed.Value = False
                calculator.txtAltitude.Text = "0"
                calculator.txtOACFM.Text = "1000"
                calculator.txtRACFM.Text = "3000"
                calculator.grdOutsideAir.Rows(0).Cells("DryBulbTemp").Value = "95"
                calculator.grdOutsideAir.Rows(0).Cells("WetBulbTemp").Value = "78"
                calculator.grdReturnAir.Rows(0).Cells("DryBulbTemp").Value = "75"
                calculator.grdReturnAir.Rows(0).Cells("WetBulbTemp").Value = "62.5"
                calculator.cmdCalculate.PerformClick()
                Assert.Equal("80.00", calculator.grdMixedAir.Rows(0).Cells("DryBulbTemp").Value)
                Assert.Equal("0.011", calculator.grdMixedAir.Rows(0).Cells("HumidityRatio").Value)
            End Using
        End Sub

        <Fact>
        Public Sub MixedAirReadsATypedHumidityRatioInPoundsPerPound()
            ' 90 F and 0.012 lb/lb (84 grains) at 1500 ft, the two knowns flagged as a typed cell flags them: about 38 % RH.
            Using calculator As New dlgMixedAir()
                calculator.txtAltitude.Text = "1500"
                With calculator.grdOutsideAir.Rows(0)
                    .Cells("DryBulbTemp").Value = "90"
                    .Cells("HumidityRatio").Value = "0.012"
                    .Cells("Param1").Value = "DryBulbTemp"
                    .Cells("Param2").Value = "HumidityRatio"
                    ' Calculate's click (PerformClick does nothing on a form that is not shown).
                    GetType(dlgMixedAir).GetMethod("cmdCalculate_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(calculator, {calculator.cmdCalculate, EventArgs.Empty})
                    Assert.InRange(CDbl(.Cells("RelativeHumidity").Value), 37.0, 39.5)
                    Assert.Equal("0.012", .Cells("HumidityRatio").Value)
                End With
            End Using
        End Sub

        <Fact>
        Public Sub MixedAirKeepsBothKnownsWhenTheFirstIsEditedAgain()
            ' Dry bulb, then wet bulb, then dry bulb once more: the knowns stay wet bulb and dry bulb, the newest second.
            Using calculator As New dlgMixedAir()
                Dim flag = GetType(dlgMixedAir).GetMethod("FlagColumn", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                With calculator.grdOutsideAir
                    For Each key As String In {"DryBulbTemp", "WetBulbTemp", "DryBulbTemp"}
                        flag.Invoke(calculator, {.DisplayLayout.Bands(0).Columns(key)})
                    Next
                    Assert.Equal("WetBulbTemp", .Rows(0).Cells("Param1").Value)
                    Assert.Equal("DryBulbTemp", .Rows(0).Cells("Param2").Value)
                End With
            End Using
        End Sub

        <Fact>
        Public Sub OptionsFillsTheHeatingFluidAndStateLists()
            Using options As New dlgOptions()
                GetType(dlgOptions).GetMethod("dlgOptions_Load", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(options, {options, EventArgs.Empty})
                Assert.Equal(3, options.cmbHeatFluidType.Items.Count)
                Assert.Equal(0, options.cmbHeatFluidType.SelectedIndex)
                Assert.Equal(52, options.cboState.Items.Count)      ' LoadStateAbr: the states, DC and VI
            End Using
        End Sub

        <Fact>
        Public Sub OptionsKeepAHeatingGlycolChosenOnItsOwnThroughOKReopenAndRestart()
            Dim title As String = My.MyProject.Application.Info.Title
            Dim handler = Function(name As String) GetType(dlgOptions).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            DBVersion_Lookup()
            SaveSetting(title, "Options", "FirstRun", "False")
            Try
                InitializeMain()
                ' View > Options, Performance Defaults with the fluid override ticked; Load hides the glycol box of Water.
                Using options As New dlgOptions()
                    handler("dlgOptions_Load").Invoke(options, {options, EventArgs.Empty})
                    options.chkDLockFluid.Checked = True
                    ' The dialog's window stays hidden here, so the box's own Visible shows as its change.
                    Dim glycolBoxShown As Boolean = False
                    AddHandler options.txtHeatGlycol.VisibleChanged, Sub() glycolBoxShown = True
                    options.cmbHeatFluidType.SelectedIndex = 2
                    Assert.True(glycolBoxShown)
                    options.txtHeatGlycol.Text = "30"
                    handler("cmdApply_Click").Invoke(options, {options, EventArgs.Empty})
                End Using
                ' Restart, then Options again.
                InitializeMain()
                Using options As New dlgOptions()
                    handler("dlgOptions_Load").Invoke(options, {options, EventArgs.Empty})
                    Assert.Equal({"Propylene", "30"}, {options.cmbHeatFluidType.Text, options.txtHeatGlycol.Text})
                End Using
            Finally
                DeleteSetting(title)
            End Try
        End Sub

        ' Presses OK in the options dialog after the edit, on settings past the first run with MyMsgBox silent;
        ' gives the dialog's result and the Cool EDB then saved, and clears the settings.
        Private Shared Function ApplyOptions(edit As Action(Of dlgOptions)) As Tuple(Of Windows.Forms.DialogResult, String)
            Dim title As String = My.MyProject.Application.Info.Title
            Dim handler = Function(name As String) GetType(dlgOptions).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            DBVersion_Lookup()
            SaveSetting(title, "Options", "FirstRun", "False")
            gbAddByModelCode = True     ' MyMsgBox shows no dialog
            Try
                InitializeMain()
                Using options As New dlgOptions()
                    handler("dlgOptions_Load").Invoke(options, {options, EventArgs.Empty})
                    edit(options)
                    handler("cmdApply_Click").Invoke(options, {options, EventArgs.Empty})
                    Return Tuple.Create(options.DialogResult, GetSetting(title, "Defaults", "CoolEDB"))
                End Using
            Finally
                gbAddByModelCode = False
                DeleteSetting(title)
            End Try
        End Function

        <Fact>
        Public Sub OptionsOKSavesEverySettingWithWaterAndAClearedGlycolBoxOrNoBanner()
            ' Water's glycol box cleared (Ethylene, box emptied, back to Water), and no company logo: Cool EDB 81, OK.
            For Each noBanner In {False, True}
                Dim result = ApplyOptions(Sub(options)
                                              options.txtCoolGlycol.Text = ""
                                              If noBanner Then options.picBanner.Image = Nothing
                                              options.txtDCoolEDB.Text = If(noBanner, "82", "81")
                                          End Sub)
                Assert.Equal(Windows.Forms.DialogResult.OK, result.Item1)
                Assert.Equal(If(noBanner, "82", "81"), result.Item2)
            Next
        End Sub

        <Fact>
        Public Sub OptionsOKWithABlankEnteringWaterTemperatureStaysOpenAndSavesNothingAfterIt()
            Dim result = ApplyOptions(Sub(options)
                                          options.txtDCoolEWT.Text = ""
                                          options.txtDCoolEDB.Text = "81"
                                      End Sub)
            Assert.NotEqual(Windows.Forms.DialogResult.OK, result.Item1)
            Assert.Equal("", result.Item2)
        End Sub

        <Fact>
        Public Sub SaturationHumidityRatioMatchesThePsychrometricTable()
            ' ASHRAE Fundamentals, moist air at 14.696 psia: Ws = 0.015832 lb/lb at 70 F (HDPsyTech answers in grains per lb).
            Assert.Equal(0.015832, HDSATHumidityRatio(70, 0) / 7000, 4)
        End Sub

    End Class

End Namespace
