' Saves and loads a pricing job as one binary file. WriteToFile gathers the job dialog's fields
' into the job, customer, ship-to and performance-default structures, passes each through its
' Encrypt routine and writes them after a tFileKey header; WriteLineItemToFile then appends each
' grid line item with its child bands. ReadFromFile reverses this: it checks the header key, fills
' the dialog, prompts about pricing-data mismatches and calls PopulateLineItemFromFile once per
' item inside a configurator connection. PopulateLineItemFromFile hands each item and its detail
' and performance rows to dlgConfigurator, optionally rebuilding them through clsJobLineItem, and
' Populate_LineItemPerformance copies a rebuilt item into the performance record. Reader and
' writer share the module-level Tmp records, and the reader must consume records in exactly the
' order and layout the writer produced them.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports ConfigPrice.modGlobal
Imports LannoTix
Imports PribeVo
Imports Infragistics.Win.UltraWinGrid

Public Module ModFileAccess
    'Configuration file information
    Private Const DefaultKey As String = "Magic Torbera"
    Private iRowCounter As Short
    ''' <summary>
    ''' Set by ReadFromFile: cleared before the pricing-data checks and set to True when the user
    ''' answers Yes to either mismatch prompt. It is left as it was when gReCalcOnRead is True,
    ''' since that path skips the checks.
    ''' </summary>
    Public gbUpdatePricing As Boolean
    ''' <summary>
    ''' When True, ReadFromFile shows no pricing prompts, and PopulateLineItemFromFile rebuilds and
    ''' recalculates each line item that carries stored parameters instead of trusting the stored
    ''' performance values.
    ''' </summary>
    Public gReCalcOnRead As Boolean 'flag disables prompt to re calc file information on pricing updates.  Set to true by "open file" option

    ''' <summary>
    ''' General-purpose key and count record. It heads the file with the signature and line item
    ''' count, follows each line item as "Bands" with its child band count, and precedes each band
    ''' as "Band" plus band index plus file version with that band's row count.
    ''' </summary>
    Public Structure tFileKey
        Dim Key As String
        Dim RecordCount As Integer
    End Structure

    ''' <summary>
    ''' Job header written right after the file key. FileVersion records the structure version the
    ''' writer used, and PriceVersion and PriceDateCode record the pricing data the job was priced
    ''' with; both are compared against the loaded database on read. JobMultiplier holds the job
    ''' parameter string, and a stored value of 200 characters or less is read as a bare multiplier.
    ''' </summary>
    Public Structure tJobInfo
        Dim Name As String
        Dim Client As String
        Dim EntryDate As String
        Dim OrderDate As String
        Dim Contact As String
        Dim SalesPerson As String
        Dim FileVersion As String 'Version of the file structure
        Dim PriceVersion As String 'PriceFile info (Version & Date)
        Dim PriceDateCode As String
        Dim PurchaseOrder As String
        Dim EquipmentList As String
        Dim EquipmentNet As String
        Dim JobMultiplier As String
    End Structure

    ''' <summary>
    ''' Customer and billing details captured from the job dialog. SameAsMailing holds the checkbox
    ''' CheckState as text, which ReadFromFile turns back with CShort, so it must stay a numeric
    ''' string.
    ''' </summary>
    Public Structure tCustomerInfo
        Dim Client As String
        Dim ContactName As String
        Dim PhoneNumber As String
        Dim FaxNumber As String
        Dim Street1 As String
        Dim Street2 As String
        Dim City As String
        Dim State As String
        Dim ZipCode As String
        Dim email As String
        Dim Comments As String

        Dim BillingStreet1 As String
        Dim BillingStreet2 As String
        Dim BillingCity As String
        Dim BillingState As String
        Dim BillingZipCode As String
        Dim AccountNumber As String
        Dim SameAsMailing As String
    End Structure

    ''' <summary>
    ''' Ship-to and carrier-call details. SameAsClient follows the same numeric CheckState
    ''' convention as SameAsMailing.
    ''' </summary>
    Public Structure tShipTo
        Dim SameAsClient As String
        Dim name As String
        Dim Address As String
        Dim City As String
        Dim State As String
        Dim ZipCode As String
        Dim PhoneNumber As String
        Dim FaxNumber As String
        Dim email As String
        Dim Comments As String

        Dim CarrierCallName As String
        Dim CarrierCallPhoneNumber As String
        Dim CarrierCallRequiredNotification As String
        Dim CarrierCallSpecialInstructions As String
    End Structure

    ''' <summary>
    ''' Job-wide performance defaults. CoolPCT holds the cooling glycol percentage multiplied by the
    ''' fluid type's glycol factor. HeatPCT holds the heating value computed the same way, followed
    ''' by a colon and the fluid-lock checkbox value.
    ''' </summary>
    Public Structure tJobPerformanceDefaults
        Dim CoolPCT As String
        Dim HeatPCT As String
        Dim CoolEWT As String
        Dim CoolEDB As String
        Dim CoolEWB As String

        Dim CoolSCT As String
        Dim CoolSAT As String
        Dim HeatEWT As String
        Dim HeatEDB As String
        Dim Pressure As String
        Dim Altitude As String
    End Structure

    ''' <summary>
    ''' One grid line item as saved, with every value kept as the grid cell text.
    ''' LineItemParameters, Coil1Parameters and Coil2Parameters are the delimited parameter strings
    ''' the reader feeds back into clsJobLineItem, and from which it pulls options such as mdblNomHP
    ''' and mdblPhase.
    ''' </summary>
    Public Structure tLineItem
        Dim Tag As String
        Dim LineItemNumber As String
        Dim Model As String
        Dim Quantity As String
        Dim CommissionDollars As String

        Dim QSExclusions As String
        Dim LineItemMultiplier As String
        Dim ItemListPrice As String
        Dim ItemNetPrice As String
        Dim Comments As String

        Dim UnitType As String
        Dim UnitSize As String
        Dim Coil1 As String
        Dim Coil2 As String

        Dim LineItemParameters As String
        Dim Coil1Parameters As String
        Dim Coil2Parameters As String

    End Structure

    ''' <summary>
    ''' One row of a line item's first child band. MLP packs the row's MLP text and its QSExclusions
    ''' text as "MLP:QSExclusions", and the reader splits them to sum the item price and merge the
    ''' exclusion flags.
    ''' </summary>
    Public Structure tLineItemDetail
        Dim LineItemID As String
        Dim OrderDetailID As String
        Dim PerfFlag As String
        Dim Prompt As String
        Dim Popup As String

        Dim OptionCode As String
        Dim Description As String
        Dim MLP As String
        Dim Weight As String
        Dim Screen As String
    End Structure

    ''' <summary>
    ''' Performance row layout that WriteLineItemToFile writes, and that the reader expects for the
    ''' key Band1B. tLineItemPerformance0 and tLineItemPerformance1 are the layouts read for the
    ''' keys Band1 and Band1A, and the reader converts them into this structure. Because FileGet
    ''' reads fields in declaration order, reordering or adding fields in any of the three changes
    ''' the bytes expected and breaks files already written with that key.
    ''' </summary>
    Public Structure tLineItemPerformance
        Dim Configuration As String
        Dim FanSpeed As String

        Dim HeatType As String
        Dim HeatRows As String
        Dim HeatEDB As String
        Dim HeatGPM As String
        Dim HeatGlycol As String
        Dim HeatEWT As String
        Dim HeatTLD As String
        Dim HeatWPD As String
        Dim HeatLWT As String
        Dim HeatLDB As String
        Dim SteamPressure As String

        Dim VOLTAGE1 As String
        Dim HP As String
        Dim KW1 As String
        Dim MotorHP As String
        Dim RPM As String

        Dim MCA1 As String
        Dim MOPD1 As String


        Dim CoolType As String
        Dim CoolRows As String
        Dim CoolEDB As String
        Dim CoolEWB As String
        Dim CoolGPM As String
        Dim CoolGlycol As String
        Dim CoolEWT As String
        Dim CoolSLD As String
        Dim CoolTLD As String
        Dim CoolLWT As String
        Dim CoolLWB As String
        Dim CoolWPD As String
        Dim CoolLDB As String
        Dim CoolSCT As String
        Dim CoolSAT As String

        Dim Phase As String
        Dim Frequency As String

        Dim MotorFLA1 As String
        Dim EHFLA1 As String

        Dim VOLTAGE2 As String
        Dim KW2 As String
        Dim MotorFLA2 As String
        Dim EHFLA2 As String
        Dim MCA2 As String
        Dim MOPD2 As String


        Dim CoolLDP As String
        Dim Watts As String

    End Structure

    ''' <summary>
    ''' Performance layout read under the key Band1. It has one voltage set with KW, ELEMENTS, MCA
    ''' and MOCP, and no phase, frequency or second-voltage fields.
    ''' </summary>
    Public Structure tLineItemPerformance0
        Dim Configuration As String
        Dim FanSpeed As String

        Dim HeatType As String
        Dim HeatRows As String
        Dim HeatEDB As String
        Dim HeatGPM As String
        Dim HeatGlycol As String
        Dim HeatEWT As String
        Dim HeatTLD As String
        Dim HeatWPD As String
        Dim HeatLWT As String
        Dim HeatLDB As String
        Dim SteamPressure As String

        Dim VOLTAGE As String
        Dim HP As String
        Dim KW As String
        Dim ELEMENTS As String
        Dim RPM As String

        Dim MCA As String
        Dim MOCP As String


        Dim CoolType As String
        Dim CoolRows As String
        Dim CoolEDB As String
        Dim CoolEWB As String
        Dim CoolGPM As String
        Dim CoolGlycol As String
        Dim CoolEWT As String
        Dim CoolSLD As String
        Dim CoolTLD As String
        Dim CoolLWT As String
        Dim CoolLWB As String
        Dim CoolWPD As String
        Dim CoolLDB As String
        Dim CoolSCT As String
        Dim CoolSAT As String
    End Structure


    ''' <summary>
    ''' Performance layout read under the key Band1A. It matches tLineItemPerformance except that
    ''' CoolLDP and Watts are absent.
    ''' </summary>
    Public Structure tLineItemPerformance1
        Dim Configuration As String
        Dim FanSpeed As String

        Dim HeatType As String
        Dim HeatRows As String
        Dim HeatEDB As String
        Dim HeatGPM As String
        Dim HeatGlycol As String
        Dim HeatEWT As String
        Dim HeatTLD As String
        Dim HeatWPD As String
        Dim HeatLWT As String
        Dim HeatLDB As String
        Dim SteamPressure As String

        Dim VOLTAGE1 As String
        Dim HP As String
        Dim KW1 As String
        Dim MotorHP As String
        Dim RPM As String

        Dim MCA1 As String
        Dim MOPD1 As String


        Dim CoolType As String
        Dim CoolRows As String
        Dim CoolEDB As String
        Dim CoolEWB As String
        Dim CoolGPM As String
        Dim CoolGlycol As String
        Dim CoolEWT As String
        Dim CoolSLD As String
        Dim CoolTLD As String
        Dim CoolLWT As String
        Dim CoolLWB As String
        Dim CoolWPD As String
        Dim CoolLDB As String
        Dim CoolSCT As String
        Dim CoolSAT As String

        Dim Phase As String
        Dim Frequency As String

        Dim MotorFLA1 As String
        Dim EHFLA1 As String

        Dim VOLTAGE2 As String
        Dim KW2 As String
        Dim MotorFLA2 As String
        Dim EHFLA2 As String
        Dim MCA2 As String
        Dim MOPD2 As String

    End Structure


    ''' <summary>
    ''' Working records shared by the writer and reader routines. Because they live at module level,
    ''' a field that is not reassigned keeps its value from the previous line item, and two saves or
    ''' loads running together would overwrite each other's records.
    ''' </summary>
    Public TmpLineItem As tLineItem
    Public TmpLineItemDetail As tLineItemDetail
    Public TmpLineItemPerformance As tLineItemPerformance
    Public TmpLineItemPerformance0 As tLineItemPerformance0
    Public TmpLineItemPerformance1 As tLineItemPerformance1


    ''' <summary>
    ''' Saves the open job to FileName. Every dialog value is collected and converted before the
    ''' file is touched. A conversion error, for example CDbl on an empty glycol box, therefore
    ''' reaches the handler while the existing file is still intact.
    ''' </summary>
    Public Sub WriteToFile(ByRef FileName As String)
        'routine reads Arrays into memory and writes them to a file
        Dim Key As tFileKey
        Dim outfile, iFileNum As Short
        Dim i As Integer
        Dim TmpJobInfo As tJobInfo
        Dim TmpCustInfo As tCustomerInfo
        Dim TmpShipInfo As tShipTo
        Dim TmpPerformance As tJobPerformanceDefaults

        ' Any error jumps to the handler, which shows a message and closes every file opened
        ' through FileOpen. The .BKP copy made below is not removed on that path.
        On Error GoTo ERR_HANDLER

        'This is the File Version for determining changes to file structure
        gFileVersion = "A" 'to between V1.A08L and V2.A08a
        ' Only this last assignment takes effect, so every save tags the job header with version
        ' B.
        gFileVersion = "B" 'from V2.A08b onward

        With TmpJobInfo
            .FileVersion = gFileVersion
            .Client = dlgJob.txtClient.Text
            .Contact = dlgJob.txtContact.Text
            .EntryDate = dlgJob.medEntryDate.Text
            .Name = dlgJob.txtJobName.Text
            .OrderDate = dlgJob.medOrderDate.Text
            .SalesPerson = dlgJob.txtSalesPerson.Text
            .PurchaseOrder = dlgJob.txtPO.Text
            .EquipmentList = dlgJob.txtList.Text
            ' EquipmentNet is taken from the first cell of the second multiplier grid row (index
            ' 1). A grid with fewer rows raises an error, and the save ends in the handler.
            .EquipmentNet = dlgJob.grdMultipliers.Rows(1).Cells(0).Value
            .PriceDateCode = gFileDBDateCode
            .PriceVersion = gFileDBVersion
            .JobMultiplier = gTheJob.Parameters
        End With

        With TmpCustInfo
            .AccountNumber = dlgJob.txtAccountNumber.Text
            .BillingCity = dlgJob.txtBillingCity.Text
            .BillingState = dlgJob.cboBillingState.Text
            .BillingStreet1 = dlgJob.txtBillingStreet1.Text
            .BillingStreet2 = dlgJob.txtBillingStreet2.Text
            .BillingZipCode = dlgJob.txtBillingZipCode.Text
            .City = dlgJob.txtMailingCity.Text
            .Client = dlgJob.txtClient2.Text
            .Comments = dlgJob.txtComments.Text
            .ContactName = dlgJob.txtContactName.Text
            .email = dlgJob.txtEMail.Text
            .FaxNumber = dlgJob.medClientFax.Text
            .PhoneNumber = dlgJob.medClientPhone.Text
            ' CheckState is stored in the string field as its numeric value, which ReadFromFile
            ' converts back with CShort.
            .SameAsMailing = dlgJob.chkSameAsAbove.CheckState
            .State = dlgJob.cboMailingState.Text
            .Street1 = dlgJob.txtMailingStreet1.Text
            .Street2 = dlgJob.txtMailingStreet2.Text
            .ZipCode = dlgJob.txtMailingZipCode.Text
        End With

        With TmpShipInfo
            .Address = dlgJob.txtShipToAddress.Text
            .CarrierCallName = dlgJob.txtCarrierCallName.Text
            .CarrierCallPhoneNumber = dlgJob.medCarrierCallPhone.Text
            .CarrierCallRequiredNotification = dlgJob.cboCarrierCallTime.Text
            .CarrierCallSpecialInstructions = dlgJob.txtSpecialInstructions.Text
            .City = dlgJob.txtShipToCity.Text
            .Comments = dlgJob.txtShipToComments.Text
            .email = dlgJob.txtShipToEmail.Text
            .FaxNumber = dlgJob.medShipToFax.Text
            .name = dlgJob.txtShipToContact.Text
            .PhoneNumber = dlgJob.medShipToPhone.Text
            .SameAsClient = dlgJob.ckhShipTo.CheckState
            .State = dlgJob.cboShipToState.Text
            .ZipCode = dlgJob.txtShipToZipCode.Text
        End With

        With TmpPerformance
            ' The cooling glycol box is stored as its number times GetGlycolFactor for the
            ' selected fluid type. ReadFromFile passes the stored product and the fluid combo to
            ' GetGlycolPercent to refill the box.
            .CoolPCT = CStr(CDbl(dlgJob.txtCoolGlycol.Text) * GetGlycolFactor(dlgJob.cmbCoolFluidType.Text))
            ' HeatPCT packs two values: the computed number, a colon, then the lock checkbox
            ' value, so a computed 30 becomes "30:" followed by the flag. The reader takes the
            ' leading number with Val and the flag with GetStrPart part 2.
            .HeatPCT = CStr(CDbl(dlgJob.txtHeatGlycol.Text) * GetGlycolFactor(dlgJob.cmbHeatFluidType.Text)) & ":" & dlgJob.chkDLockFluid.CheckedValue.ToString
            .CoolEWT = dlgJob.txtDCoolEWT.Text
            .CoolEDB = dlgJob.txtDCoolEDB.Text
            .CoolEWB = dlgJob.txtDCoolEWB.Text
            .CoolSCT = dlgJob.txtDCoolSCT.Text
            .CoolSAT = dlgJob.txtDCoolSAT.Text
            .HeatEWT = dlgJob.txtDHeatEWT.Text
            .HeatEDB = dlgJob.txtDHeatEDB.Text
            .Pressure = dlgJob.txtDSteamPressure.Text
            .Altitude = dlgJob.txtDAltitude.Text
        End With

        ' Each header record is passed through its Encrypt routine before any writing.
        ' ReadFromFile applies the matching Decrypt routines after reading, so each pair must stay
        ' in step.
        Call EncryptJobInfo(TmpJobInfo)
        Call EncryptCustomerInfo(TmpCustInfo)
        Call EncryptShipTo(TmpShipInfo)
        Call EncryptPerfDefaults(TmpPerformance)

        'Create empty file for use --
        iFileNum = FreeFile()
        ' Opening and closing the file here creates it when FileName does not exist yet, so the
        ' FileCopy that follows has a source even for a new job.
        FileOpen(iFileNum, FileName, OpenMode.Binary, OpenAccess.Write)
        FileClose(iFileNum)

        ' The backup copy is made before the file is deleted and rewritten. It is deleted only
        ' after the whole write completes, so an error mid-write leaves the .BKP file beside the
        ' partial one.
        Microsoft.VisualBasic.FileSystem.FileCopy(FileName, FileName & ".BKP")
        Microsoft.VisualBasic.FileSystem.Kill(FileName)
        'delete original file


        outfile = FreeFile()
        ' The write order is fixed and mirrored by ReadFromFile: key, job info, customer info,
        ' ship-to, performance defaults, then each line item with its bands.
        FileOpen(outfile, FileName, OpenMode.Binary, OpenAccess.Write)

        'write Key
        Key.RecordCount = dlgJob.grdLineItems.Rows.Count
        ' RecordCount is the number of top-level rows in the line item grid. ReadFromFile loops
        ' exactly that many times, calling PopulateLineItemFromFile each time.
        Key.Key = DefaultKey
        FilePut(outfile, Key)


        FilePut(outfile, TmpJobInfo)

        FilePut(outfile, TmpCustInfo)

        FilePut(outfile, TmpShipInfo)

        FilePut(outfile, TmpPerformance)

        ' With no rows, the file ends after the performance defaults, and the reader skips its
        ' line item loop because the count is zero.
        If Key.RecordCount <> 0 Then
            'Write items
            For i = 0 To dlgJob.grdLineItems.Rows.Count - 1
                Call WriteLineItemToFile(outfile, dlgJob.grdLineItems.Rows(i))
            Next
        End If

        FileClose(outfile)

        Microsoft.VisualBasic.FileSystem.Kill(FileName & ".BKP")
        Exit Sub

ERR_HANDLER:
        MyMsgBox("There was an Error WriteToFile.GetLineItemRecord:", MsgBoxStyle.OkOnly, Nothing)
        FileClose()
    End Sub

    ''' <summary>
    ''' Loads a saved job into dlgJob and the configurator. The file key is read first, and only a
    ''' matching signature lets the header records be read, decoded and copied into the dialog. The
    ''' pricing checks, the line items and a final PriceJob(False) follow. Any error inside the Try
    ''' ends with a message and the file being closed.
    ''' </summary>
    Public Sub ReadFromFile(ByRef FileName As String)
        Dim infile As Short
        Dim TmpKey As tFileKey
        Dim j As Integer
        Dim TmpJobInfo As tJobInfo
        Dim TmpCustInfo As tCustomerInfo
        Dim TmpShipInfo As tShipTo
        Dim TmpPerformance As tJobPerformanceDefaults
        Dim lJobMultiplier As String

        ' The job dialog is hidden first and is not shown again by this routine, including on the
        ' corrupt-file path.
        dlgJob.Hide()

        Try
            infile = FreeFile()

            FileOpen(infile, FileName, OpenMode.Binary, OpenAccess.Read)

            'Read Key first
            FileGet(infile, TmpKey)

            ' A first record without the DefaultKey signature stops the load: nothing else is read
            ' and the corrupt-file message is shown.
            If TmpKey.Key = DefaultKey Then

                FileGet(infile, TmpJobInfo)

                FileGet(infile, TmpCustInfo)

                FileGet(infile, TmpShipInfo)

                FileGet(infile, TmpPerformance)

                Call DecryptJobInfo(TmpJobInfo)
                Call DecryptCustomerInfo(TmpCustInfo)
                Call DecryptShipTo(TmpShipInfo)
                Call DecryptPerfDefaults(TmpPerformance)

                gFileVersion = TmpJobInfo.FileVersion
                ' The "NotUsed" marker is treated as an empty file version.
                If gFileVersion = "NotUsed" Then gFileVersion = ""

                'Customer Info
                With dlgJob
                    .txtAccountNumber.Text = TmpCustInfo.AccountNumber
                    .txtBillingCity.Text = TmpCustInfo.BillingCity
                    .cboBillingState.Text = TmpCustInfo.BillingState
                    .txtBillingStreet1.Text = TmpCustInfo.BillingStreet1
                    .txtBillingStreet2.Text = TmpCustInfo.BillingStreet2
                    .txtBillingZipCode.Text = TmpCustInfo.BillingZipCode
                    .txtMailingCity.Text = TmpCustInfo.City
                    .txtClient2.Text = TmpCustInfo.Client
                    .txtComments.Text = TmpCustInfo.Comments
                    .txtContactName.Text = TmpCustInfo.ContactName
                    .txtEMail.Text = TmpCustInfo.email
                    .medClientFax.Text = TmpCustInfo.FaxNumber
                    .medClientPhone.Text = TmpCustInfo.PhoneNumber
                    .chkSameAsAbove.CheckState = CShort(TmpCustInfo.SameAsMailing)
                    .cboMailingState.Text = TmpCustInfo.State
                    .txtMailingStreet1.Text = TmpCustInfo.Street1
                    .txtMailingStreet2.Text = TmpCustInfo.Street2
                    .txtMailingZipCode.Text = TmpCustInfo.ZipCode
                    'Job Info

                    .txtClient.Text = TmpJobInfo.Client
                    .txtContact.Text = TmpJobInfo.Contact
                    .medEntryDate.Text = TmpJobInfo.EntryDate
                    .txtJobName.Text = TmpJobInfo.Name
                    .medOrderDate.Text = TmpJobInfo.OrderDate
                    .txtSalesPerson.Text = TmpJobInfo.SalesPerson
                    .txtPO.Text = TmpJobInfo.PurchaseOrder
                    .txtList.Text = TmpJobInfo.EquipmentList
                    lJobMultiplier = TmpJobInfo.JobMultiplier
                    ' A string longer than 200 characters is taken as a full job parameter string.
                    ' Anything shorter is treated as a bare multiplier and padded with nine zero
                    ' fields, so "0.55" becomes "0.55:0:0:0:0:0:0:0:0:0". dlgJob.SetSaveData(True)
                    ' is called on that path only.
                    If lJobMultiplier.Length > 200 Then
                        gTheJob.Parameters = lJobMultiplier
                    Else
                        gTheJob.Multipliers = lJobMultiplier & ":0:0:0:0:0:0:0:0:0"
                        dlgJob.SetSaveData(True)
                    End If

                    'Customer Info
                    .txtAccountNumber.Text = TmpCustInfo.AccountNumber
                    .txtBillingCity.Text = TmpCustInfo.BillingCity
                    .cboBillingState.Text = TmpCustInfo.BillingState
                    .txtBillingStreet1.Text = TmpCustInfo.BillingStreet1
                    .txtBillingStreet2.Text = TmpCustInfo.BillingStreet2
                    .txtBillingZipCode.Text = TmpCustInfo.BillingZipCode
                    .txtMailingCity.Text = TmpCustInfo.City
                    .txtClient2.Text = TmpCustInfo.Client
                    .txtComments.Text = TmpCustInfo.Comments
                    .txtContactName.Text = TmpCustInfo.ContactName
                    .txtEMail.Text = TmpCustInfo.email
                    .medClientFax.Text = TmpCustInfo.FaxNumber
                    .medClientPhone.Text = TmpCustInfo.PhoneNumber
                    .chkSameAsAbove.CheckState = CShort(TmpCustInfo.SameAsMailing)
                    .cboMailingState.Text = TmpCustInfo.State
                    .txtMailingStreet1.Text = TmpCustInfo.Street1
                    .txtMailingStreet2.Text = TmpCustInfo.Street2
                    .txtMailingZipCode.Text = TmpCustInfo.ZipCode


                    'Ship to Information
                    .txtShipToAddress.Text = TmpShipInfo.Address
                    .txtCarrierCallName.Text = TmpShipInfo.CarrierCallName
                    .medCarrierCallPhone.Text = TmpShipInfo.CarrierCallPhoneNumber
                    .cboCarrierCallTime.Text = TmpShipInfo.CarrierCallRequiredNotification
                    .txtSpecialInstructions.Text = TmpShipInfo.CarrierCallSpecialInstructions
                    .txtShipToCity.Text = TmpShipInfo.City
                    .txtShipToComments.Text = TmpShipInfo.Comments
                    .txtShipToEmail.Text = TmpShipInfo.email
                    .medShipToFax.Text = TmpShipInfo.FaxNumber
                    .txtShipToContact.Text = TmpShipInfo.name
                    .medShipToPhone.Text = TmpShipInfo.PhoneNumber
                    .ckhShipTo.CheckState = CShort(TmpShipInfo.SameAsClient)
                    .cboShipToState.Text = TmpShipInfo.State
                    .txtShipToZipCode.Text = TmpShipInfo.ZipCode

                    'Performance Information
                    .txtCoolGlycol.Text = CStr(GetGlycolPercent(dlgJob.cmbCoolFluidType, Val(TmpPerformance.CoolPCT)))
                    ' For both boxes, the stored product goes to GetGlycolPercent along with the
                    ' fluid combo. Val reads only the leading number, so a HeatPCT of "30:" plus
                    ' the lock flag yields 30 here. The flag after the colon is applied on the
                    ' next line, and only when that part is non-empty.
                    .txtHeatGlycol.Text = CStr(GetGlycolPercent(dlgJob.cmbHeatFluidType, Val(TmpPerformance.HeatPCT)))

                    If GetStrPart(TmpPerformance.HeatPCT, 2, ":") <> "" Then dlgJob.chkDLockFluid.Checked = GetStrPart(TmpPerformance.HeatPCT, 2, ":")
                    .txtDCoolEWT.Text = TmpPerformance.CoolEWT
                    .txtDCoolEDB.Text = TmpPerformance.CoolEDB
                    .txtDCoolEWB.Text = TmpPerformance.CoolEWB

                    .txtDCoolSCT.Text = TmpPerformance.CoolSCT
                    .txtDCoolSAT.Text = TmpPerformance.CoolSAT
                    .txtDHeatEWT.Text = TmpPerformance.HeatEWT
                    .txtDHeatEDB.Text = TmpPerformance.HeatEDB
                    .txtDSteamPressure.Text = TmpPerformance.Pressure
                    .txtDAltitude.Text = TmpPerformance.Altitude
                    ' CDbl on an empty or non-numeric altitude throws, which lands in the Catch
                    ' block after the dialog has already been partly filled.
                    gTheJob.Altitude = CDbl(TmpPerformance.Altitude)
                End With

                'Check Database Date Code against file DateCode
                'Load data base date code into File date code
                gFileDBDateCode = gDBDateCode
                gFileDBVersion = gDBVersion

                ' The file's pricing stamps start as the loaded database's date code and version.
                ' Unless gReCalcOnRead is set, each of the two checks prompts separately on a
                ' mismatch. Yes flags gbUpdatePricing; No puts the file's own date code and
                ' version back, so the job keeps the stamps it was saved with.
                If gReCalcOnRead = False Then
                    gbUpdatePricing = False
                    If gDBDateCode <> TmpJobInfo.PriceDateCode Then
                        If MyMsgBox("This file uses an older Pricing File!  Do you want to update this Job?", MsgBoxStyle.YesNo, "Older File Information") = MsgBoxResult.Yes Then
                            gbUpdatePricing = True
                        Else
                            gFileDBDateCode = TmpJobInfo.PriceDateCode
                            gFileDBVersion = TmpJobInfo.PriceVersion
                        End If
                    End If

                    ' The version check runs even after the date-code prompt, so a file differing
                    ' in both asks twice. A No to the second prompt restores the file's stamps
                    ' even if the first answer was Yes, while gbUpdatePricing stays True.
                    If gDBVersion <> TmpJobInfo.PriceVersion Then
                        If MyMsgBox("This file uses an older Pricing File!  Do you want to update the Pricing?", MsgBoxStyle.YesNo, "Older File Information") = MsgBoxResult.Yes Then
                            gbUpdatePricing = True
                        Else
                            gFileDBDateCode = TmpJobInfo.PriceDateCode
                            gFileDBVersion = TmpJobInfo.PriceVersion
                        End If
                    End If
                End If

                'read rows
                If TmpKey.RecordCount <> 0 Then
                    ' ConfiguratorConnect is paired with ConfiguratorDisconnect in the Finally
                    ' block, so the connection is closed even when a line item read throws.
                    ConfiguratorConnect()
                    Try
                    For j = 1 To TmpKey.RecordCount
                        ' A nonzero result means the item could not be loaded. The loop stops
                        ' there, since every later item would be read from wherever this one left
                        ' the file position.
                        If PopulateLineItemFromFile(infile) Then
                            MyMsgBox(String.Format("This file is corrupt.  Unit [{0}] of [{1}] could not be read.  Skipping the rest of the file.", j, TmpKey.RecordCount), MsgBoxStyle.OkOnly, "Corrupt File!")
                            Exit For
                        End If
                    Next
                    Finally
                    ConfiguratorDisconnect()
                    End Try
                End If
                ' PriceJob(False) runs after the items are loaded, whether all of them were read,
                ' none existed, or the loop stopped on a corrupt item.
                PriceJob(False)
            Else
                Call MyMsgBox("File Is Corrupt!", MsgBoxStyle.Critical, "File Corrupt")
            End If
            FileClose(infile)

        Catch ex As Exception
            MyMsgBox("There was an Error ReadFromFile.GetLineItemRecord:", MsgBoxStyle.OkOnly, Nothing)
            If infile Then
                FileClose(infile)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Appends one grid row to the open file: its tLineItem record, a "Bands" key with the child
    ''' band count, then for each child band a key naming the band index and file version with its
    ''' row count, followed by one record per row. Rows of band 0 are written as tLineItemDetail and
    ''' rows of band 1 as tLineItemPerformance. For any further band only the key and count are
    ''' written, and the reader's Select Case likewise reads nothing for it.
    ''' </summary>
    Public Sub WriteLineItemToFile(ByVal Outfile As Short, ByVal theRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim Key As tFileKey 'file structure

        'output a real record with formatted data
        With TmpLineItem 'Line Item Information
            ' Values are copied as displayed cell text by column key. The reader later parses
            ' numbers and dollar amounts back out of this text with Val and
            ' GetDollarValueFromString.
            .LineItemNumber = theRow.Cells("LineItemID").Text
            .Tag = theRow.Cells("Tag").Text
            .Model = theRow.Cells("ModelCode").Text
            .Quantity = theRow.Cells("Quantity").Text
            .ItemListPrice = theRow.Cells("ItemList").Text
            .LineItemMultiplier = theRow.Cells("Multiplier").Text
            .ItemNetPrice = theRow.Cells("ItemNet").Text
            .QSExclusions = theRow.Cells("QSExclusions").Text
            .CommissionDollars = theRow.Cells("Commission").Text
            .Comments = theRow.Cells("Comments").Text
            'Version 4.7
            .UnitType = theRow.Cells("UnitType").Text
            .UnitSize = theRow.Cells("UnitSize").Text
            .Coil1 = theRow.Cells("Coil1").Text
            .Coil2 = theRow.Cells("Coil2").Text
            .LineItemParameters = theRow.Cells("LineItemParameters").Text
            .Coil1Parameters = theRow.Cells("Coil1Parameters").Text
            .Coil2Parameters = theRow.Cells("Coil2Parameters").Text
            Call EncryptLineItem(TmpLineItem)
            FilePut(Outfile, TmpLineItem)

        End With

        ' A row with no child bands writes a count of 0, and the reader then reads no band keys
        ' for this item.
        Key.Key = "Bands"
        If theRow.ChildBands Is Nothing Then
            Key.RecordCount = 0
        Else
            Key.RecordCount = theRow.ChildBands.Count
        End If
        FilePut(Outfile, Key)

        Dim j As Integer
        ' The band index j starts at 0 and is appended to the key, matching the Bind loop in the
        ' reader.
        For j = 0 To Key.RecordCount - 1
            Dim Band As Infragistics.Win.UltraWinGrid.UltraGridChildBand
            Band = theRow.ChildBands(j)
            Dim Rows As Integer = 0
            Rows = Band.Rows.Count

            ' The key text decides how the reader parses the rows. For example, band index 1 with
            ' version B gives "Band1B", which is read as tLineItemPerformance. The Select Case
            ' below compares against the same strings.
            Key.Key = "Band" & j.ToString & ModMain.gFileVersion
            Key.RecordCount = Rows
            FilePut(Outfile, Key)

            Dim tmpRow As Infragistics.Win.UltraWinGrid.UltraGridRow
            For Each tmpRow In Band.Rows
                Select Case Key.Key
                    Case "Band0" & ModMain.gFileVersion
                        'Line Item Detail
                        With TmpLineItemDetail
                            .LineItemID = tmpRow.Cells("LineItemID").Text
                            .OrderDetailID = tmpRow.Cells("OrderDetailID").Text
                            .PerfFlag = tmpRow.Cells("PerfFlag").Text
                            .Prompt = tmpRow.Cells("Prompt").Text
                            .Popup = tmpRow.Cells("Popup").Text
                            .OptionCode = tmpRow.Cells("OptionCode").Text
                            .Description = tmpRow.Cells("Description").Text
                            ' MLP and QSExclusions share one field as "MLP:QSExclusions". The
                            ' reader splits on the colon, so a colon inside the MLP text would
                            ' shift the parts.
                            .MLP = tmpRow.Cells("MLP").Text & ":" & tmpRow.Cells("QSExclusions").Text
                            .Weight = tmpRow.Cells("Weight").Text
                            .Screen = tmpRow.Cells("Screen").Text
                            Call EncryptLineItemDetail(TmpLineItemDetail)
                            FilePut(Outfile, TmpLineItemDetail)
                        End With
                    Case "Band1" & ModMain.gFileVersion
                        'Line Item Performance
                        With TmpLineItemPerformance
                            .Configuration = tmpRow.Cells("Configuration").Text
                            .FanSpeed = tmpRow.Cells("FanSpeed").Text

                            .HeatType = tmpRow.Cells("HeatType").Text
                            .HeatRows = tmpRow.Cells("HeatRows").Text
                            .HeatEDB = tmpRow.Cells("HeatEDB").Text
                            .HeatGPM = tmpRow.Cells("HeatGPM").Text
                            .HeatGlycol = tmpRow.Cells("HeatGlycol").Text
                            .HeatEWT = tmpRow.Cells("HeatEWT").Text
                            .HeatTLD = tmpRow.Cells("HeatTLD").Text
                            .HeatWPD = tmpRow.Cells("HeatWPD").Text
                            .HeatLWT = tmpRow.Cells("HeatLWT").Text
                            .HeatLDB = tmpRow.Cells("HeatLDB").Text
                            .SteamPressure = tmpRow.Cells("SteamPressure").Text

                            .VOLTAGE1 = tmpRow.Cells("VOLTAGE1").Text
                            .HP = tmpRow.Cells("HP").Text
                            .KW1 = tmpRow.Cells("KW1").Text
                            .MotorHP = tmpRow.Cells("MotorHP").Text
                            .RPM = tmpRow.Cells("RPM").Text

                            .MCA1 = tmpRow.Cells("MCA1").Text
                            .MOPD1 = tmpRow.Cells("MOPD1").Text


                            .CoolType = tmpRow.Cells("CoolType").Text
                            .CoolRows = tmpRow.Cells("CoolRows").Text
                            .CoolEDB = tmpRow.Cells("CoolEDB").Text
                            .CoolEWB = tmpRow.Cells("CoolEWB").Text
                            .CoolGPM = tmpRow.Cells("CoolGPM").Text
                            .CoolGlycol = tmpRow.Cells("CoolGlycol").Text
                            .CoolEWT = tmpRow.Cells("CoolEWT").Text
                            .CoolSLD = tmpRow.Cells("CoolSLD").Text
                            .CoolTLD = tmpRow.Cells("CoolTLD").Text
                            .CoolLWT = tmpRow.Cells("CoolLWT").Text
                            .CoolLWB = tmpRow.Cells("CoolLWB").Text
                            .CoolWPD = tmpRow.Cells("CoolWPD").Text
                            .CoolLDB = tmpRow.Cells("CoolLDB").Text
                            .CoolSCT = tmpRow.Cells("CoolSCT").Text
                            .CoolSAT = tmpRow.Cells("CoolSAT").Text

                            .Phase = tmpRow.Cells("Phase").Text
                            .Frequency = tmpRow.Cells("Frequency").Text

                            .MotorFLA1 = tmpRow.Cells("MotorFLA1").Text
                            .EHFLA1 = tmpRow.Cells("EHFLA1").Text

                            .VOLTAGE2 = tmpRow.Cells("VOLTAGE2").Text
                            .KW2 = tmpRow.Cells("KW2").Text
                            .MotorFLA2 = tmpRow.Cells("MotorFLA2").Text
                            .EHFLA2 = tmpRow.Cells("EHFLA2").Text
                            .MCA2 = tmpRow.Cells("MCA2").Text
                            .MOPD2 = tmpRow.Cells("MOPD2").Text


                            .CoolLDP = tmpRow.Cells("CoolLDP").Text
                            .Watts = tmpRow.Cells("Watts").Text
                            ' Every performance field is taken from this row before encoding, so
                            ' nothing from the previous row's record is carried into the file.
                            Call EncryptLineItemPerformance(TmpLineItemPerformance)
                            FilePut(Outfile, TmpLineItemPerformance)
                        End With
                End Select
            Next

        Next


        Exit Sub

    End Sub

    ''' <summary>
    ''' Reads one line item written by WriteLineItemToFile from the open file number passed as
    ''' Outfile, registers it with dlgConfigurator, then reads its bands. It returns 0 when done, -1
    ''' when a configurator call rejects a record (the item's records are then deleted), or
    ''' Err.Number when an exception occurs. intLineItemNumber is stored in gLineItemID, which every
    ''' configurator call below uses.
    ''' </summary>
    Public Function PopulateLineItemFromFile(ByVal Outfile As Short, Optional ByVal intLineItemNumber As Integer = 0) As Integer
        Dim retVal As Integer 'indicates error condition PopulateLineItemFromFile 0=good -1 error
        Dim LineItemKey As tFileKey 'Structure for Line Item details
        Dim tmpLineItemRecord As New clsJobLineItem
        Dim blnCalcSideSkip As Boolean = False

        retVal = 0

        ' The item record is read and decoded outside the Try, so a failure here propagates to
        ' ReadFromFile's Catch instead of becoming a return value.
        FileGet(Outfile, TmpLineItem)
        DecryptLineItem(TmpLineItem)
        Try
            With TmpLineItem 'Line Item Information
                Dim convertedMultiplierQtyEtc As Double = 0
                Dim QSandExclusions As String

                gLineItemID = intLineItemNumber ' this is the global for setLineItem number
                Dim Tag As String = .Tag
                Dim ModelCode As String = .Model
                Dim Quantity As Integer = Val(.Quantity)
                Dim NetPrice As Double = GetDollarValueFromString(.ItemListPrice)
                Dim ListPrice As Double = GetDollarValueFromString(.ItemListPrice)
                Dim LineItemMultiplierQtyEtc As Double = Val(.LineItemMultiplier)
                Dim TotalPrice As Double = GetDollarValueFromString(.ItemNetPrice)
                Dim QSExclusions As String = .QSExclusions
                ' A QSExclusions value containing a period, such as "1.5", is discarded, and the
                ' cleared value is also written back into TmpLineItem.
                If InStr(QSExclusions, ".") > 0 Then
                    QSExclusions = ""
                    .QSExclusions = QSExclusions
                End If
                Dim Commission As Double = GetDollarValueFromString(.CommissionDollars)
                Dim Comments As String = .Comments
                Dim UnitType As String = .UnitType
                Dim UnitSize As Double = Val(.UnitSize)
                Dim Coil1 As String = .Coil1
                Dim Coil2 As String = .Coil2
                Dim LineItemParameters As String = .LineItemParameters
                Dim Coil1Parameters As String = .Coil1Parameters
                Dim Coil2Parameters As String = .Coil2Parameters
                ' mdblNomHP and mdblPhase are looked up in the "|"-delimited parameter string. An
                ' empty result for either one triggers a rebuild path below.
                Dim mdblNomHP As String = GetStrOption(LineItemParameters, "mdblNomHP", "|")
                Dim mdblPhase As String = GetStrOption(LineItemParameters, "mdblPhase", "|")
                Dim i As Integer

                ' The item is rebuilt through clsJobLineItem when its parameters lack mdblPhase or
                ' gReCalcOnRead is set, and only when stored parameters exist. An item with an
                ' empty parameter string skips this rebuild.
                If (mdblPhase = "" Or gReCalcOnRead) And LineItemParameters.Length > 0 Then
                    With tmpLineItemRecord

                        .ResetJobLineItem()
                        .DatabasePath = gsDBDataFileDir
                        .Parameters = LineItemParameters
                        .Coil1.Parameters = Coil1Parameters
                        .Coil2.Parameters = Coil2Parameters
                        .LongCodestring = UnitType

                        ' Without a stored phase, the electric data and fan selection are rebuilt
                        ' from the model code rather than by a full recalculation. The fan routine
                        ' is chosen by DriveType: Blower for "Belt", DDFan for "Direct" or "ECM",
                        ' and no fan selection for any other drive type.
                        If mdblPhase = "" Then
                            'if phase blank must have older file, lets build the electric data not recalculate
                            With tmpLineItemRecord.ElectricData
                                .Reset(True)
                                .UnitType = tmpLineItemRecord.UnitType
                                .Codestring = ModelCode
                                .KW = tmpLineItemRecord.Coil2.KW
                            End With
                            Dim strTerm As String = ""
                            GetDriveTypePerfTrack(tmpLineItemRecord.UnitType, strTerm)

                            'Storing of perftrack date must happen after call to ElectricData.codestring
                            tmpLineItemRecord.UnitPerfDate = strTerm
                            If tmpLineItemRecord.DriveType = "Belt" Then
                                With .Blower
                                    .ClearAll()
                                    .UnitType = tmpLineItemRecord.UnitType
                                    .UnitSize = CInt(tmpLineItemRecord.UnitSize)
                                    .CFM = CInt(tmpLineItemRecord.CFM)
                                    .Altitude = tmpLineItemRecord.Altitude
                                    .LongCodestring = tmpLineItemRecord.LongCodestring
                                    .Codestring = tmpLineItemRecord.ModelNumber
                                    .ESP = tmpLineItemRecord.ESP
                                    .Execute()
                                End With
                            ElseIf tmpLineItemRecord.DriveType = "Direct" Or tmpLineItemRecord.DriveType = "ECM" Then
                                With .DDFan
                                    .ClearAll()
                                    .UnitType = tmpLineItemRecord.UnitType
                                    .UnitSize = CInt(tmpLineItemRecord.UnitSize)
                                    .CFM = CInt(tmpLineItemRecord.CFM)
                                    .Altitude = tmpLineItemRecord.Altitude
                                    .LongCodestring = tmpLineItemRecord.LongCodestring
                                    .Codestring = tmpLineItemRecord.ModelNumber
                                    .ESP = tmpLineItemRecord.ESP
                                    .Execute()
                                End With
                            End If

                        End If

                        ' With gReCalcOnRead set, dlgConfigurator recalculates the whole item
                        ' after any rebuild above.
                        If gReCalcOnRead Then
                            dlgConfigurator.ReCalcJobLineItem(tmpLineItemRecord)

                        End If
                        ' The rebuilt strings replace the stored ones, so SetLineItemRecord and
                        ' the later steps use the recalculated parameters and unit type.
                        LineItemParameters = tmpLineItemRecord.Parameters
                        Coil1Parameters = .Coil1.Parameters
                        Coil2Parameters = .Coil2.Parameters
                        UnitType = .LongCodestring
                    End With
                    ' blnCalcSideSkip makes every performance band below take its values from
                    ' tmpLineItemRecord through Populate_LineItemPerformance. The stored
                    ' performance record is still read so the file position advances, but its
                    ' contents are not used.
                    blnCalcSideSkip = True
                End If

                ' The item is registered first, and only a result of 1 lets its bands be read. The
                ' record is registered a second time below when the detail sum or flags disagree
                ' with what was stored.
                i = dlgConfigurator.SetLineItemRecord(CInt(gLineItemID), CInt(gSortOrderID), Tag, ModelCode, Quantity, NetPrice, ListPrice, LineItemMultiplierQtyEtc, TotalPrice, QSExclusions, Commission, Comments, UnitType, UnitSize, Coil1, Coil2, LineItemParameters, Coil1Parameters, Coil2Parameters)

                If i = 1 Then

                    ' This first key is the "Bands" record, and its count is how many band keys
                    ' follow.
                    FileGet(Outfile, LineItemKey)
                    Dim band0and1count As Integer = LineItemKey.RecordCount
                    QSandExclusions = ""
                    ' Each band key gives a row count, and its key text selects the record layout.
                    ' Band0, Band0A or Band0B rows are tLineItemDetail; Band1 uses
                    ' tLineItemPerformance0, Band1A uses tLineItemPerformance1 and Band1B uses
                    ' tLineItemPerformance. Any other key reads no rows.
                    For Bind As Integer = 0 To band0and1count - 1
                        Dim RecordCount As Integer = 0
                        FileGet(Outfile, LineItemKey)
                        RecordCount = LineItemKey.RecordCount
                        Dim r As Integer
                        Dim strScreen As String = ""
                        For r = 0 To RecordCount - 1
                            Select Case LineItemKey.Key 'This key was set from each band offset during the file writing.
                                Case "Band0", "Band0A", "Band0B" 'Line Item Detail
                                    FileGet(Outfile, TmpLineItemDetail)
                                    ' Only the first of a run of rows with the same Screen, or any
                                    ' "Accessories" row, is passed on and added to the totals. For
                                    ' screens "Unit", "Unit", "Coil", rows 0 and 2 are used, and
                                    ' row 1 is skipped with i forced to 1 so it does not count as
                                    ' a failure.
                                    DecryptLineItemDetail(TmpLineItemDetail)
                                    'Checks for different screens in the Detail Browser
                                    If TmpLineItemDetail.Screen <> strScreen Or TmpLineItemDetail.Screen = "Accessories" Then
                                        strScreen = TmpLineItemDetail.Screen
                                        ' The file row index r is passed, not a count of rows
                                        ' accepted. A result other than 1 leaves the Select, and
                                        ' the check after it fails the item.
                                        i = dlgConfigurator.FileSetDetailsRecord(CInt(r))
                                        If i <> 1 Then
                                            Exit Select
                                        End If
                                        Dim MLPValue As String
                                        Dim QSandExclusionsR As String
                                        ' Example: MLP fields "120:AB" and ":C" give 120 and 0,
                                        ' since an empty price becomes "0". The running sum is
                                        ' then 120, and QSandExclusions is the MergeQSFlags result
                                        ' of "AB" and "C".
                                        MLPValue = GetStrPart(TmpLineItemDetail.MLP, 1, ":")
                                        QSandExclusionsR = GetStrPart(TmpLineItemDetail.MLP, 2, ":")
                                        If MLPValue.Length = 0 Then MLPValue = "0"
                                        convertedMultiplierQtyEtc = convertedMultiplierQtyEtc + CDbl(MLPValue)
                                        QSandExclusions = MergeQSFlags(QSandExclusions, QSandExclusionsR)
                                    Else
                                        'If this detail line is the same screen as one already added to performance, do not add it here.  We can ignore it, without indicating it is invalid
                                        i = 1
                                    End If
                                Case "Band1" 'Line Item Performance
                                    FileGet(Outfile, TmpLineItemPerformance0)
                                    If blnCalcSideSkip Then
                                        ' so this doesnt write the recalc over whats already populated in the file
                                        Populate_LineItemPerformance(tmpLineItemRecord, TmpLineItemPerformance)
                                    Else
                                        ' Without a rebuild, DecryptLineItemPerformance0 converts
                                        ' the older layout into TmpLineItemPerformance, and that
                                        ' converted record is what the configurator receives.
                                        DecryptLineItemPerformance0(TmpLineItemPerformance0, TmpLineItemPerformance)
                                    End If

                                    i = dlgConfigurator.FileSetLinePerformanceRecord(TmpLineItemPerformance)
                                Case "Band1A" 'Line Item Performance
                                    FileGet(Outfile, TmpLineItemPerformance1)
                                    If blnCalcSideSkip Then
                                        Populate_LineItemPerformance(tmpLineItemRecord, TmpLineItemPerformance)
                                    Else
                                        DecryptLineItemPerformance1(TmpLineItemPerformance1, TmpLineItemPerformance)
                                    End If

                                    i = dlgConfigurator.FileSetLinePerformanceRecord(TmpLineItemPerformance)
                                ' Band1B rows match the current layout and are read directly into
                                ' TmpLineItemPerformance.
                                Case "Band1B" 'Line Item Performance
                                    FileGet(Outfile, TmpLineItemPerformance)
                                    If blnCalcSideSkip Then
                                        Populate_LineItemPerformance(tmpLineItemRecord, TmpLineItemPerformance)
                                    Else
                                        DecryptLineItemPerformance(TmpLineItemPerformance)
                                    End If

                                    i = dlgConfigurator.FileSetLinePerformanceRecord(TmpLineItemPerformance)

                            End Select
                            ' Any rejected record deletes everything registered for this item,
                            ' sets -1 and leaves the Try. The rest of this item's rows stay
                            ' unread, and ReadFromFile stops its loop.
                            If i <> 1 Then
                                dlgConfigurator.DeleteLineItemRecords(CInt(gLineItemID), True)

                                retVal = -1
                                Exit Try
                            End If
                        Next r
                        ' When the second band holds no rows, a performance row is still supplied.
                        ' The stored parameters are reloaded into tmpLineItemRecord and converted
                        ' with Populate_LineItemPerformance.
                        If Bind = 1 And RecordCount = 0 Then
                            With tmpLineItemRecord
                                .ResetJobLineItem()
                                .DatabasePath = gsDBDataFileDir
                                .Parameters = LineItemParameters
                                .Coil1.Parameters = Coil1Parameters
                                .Coil2.Parameters = Coil2Parameters
                                .Parameters = LineItemParameters
                                .LongCodestring = UnitType
                                ' now populate the performance panel and make sure it matches the actual job performance
                                Populate_LineItemPerformance(tmpLineItemRecord, TmpLineItemPerformance)
                                i = dlgConfigurator.FileSetLinePerformanceRecord(TmpLineItemPerformance)
                            End With
                        End If


                    Next Bind 'band 0 and 1

                    ' The item is corrected when the summed detail MLP differs from the stored
                    ' price, the merged flags differ from the stored QSExclusions, or the
                    ' parameters lack mdblNomHP. For example, details summing to 150 against a
                    ' stored 140 with Quantity 2 give NetPrice 150 and ListPrice 300.
                    If convertedMultiplierQtyEtc <> NetPrice Or QSExclusions <> QSandExclusions Or mdblNomHP = "" Then
                        ' A missing nominal horsepower is filled in only for belt-drive items. The
                        ' option list is reloaded and motor values are calculated; on success, the
                        ' parameters and performance row are replaced.
                        If mdblNomHP = "" Then
                            With tmpLineItemRecord

                                .ResetJobLineItem()
                                .DatabasePath = gsDBDataFileDir
                                .Parameters = LineItemParameters
                                If tmpLineItemRecord.DriveType = "Belt" Then
                                    .Coil1.Parameters = Coil1Parameters
                                    .Coil2.Parameters = Coil2Parameters
                                    .Parameters = LineItemParameters
                                    .LongCodestring = UnitType

                                    ' LoadLstOptions runs after the global unit type is set from
                                    ' the reloaded item, and the global drive type is set after
                                    ' it.
                                    modGlobal.UnitType = tmpLineItemRecord.UnitType
                                    dlgConfigurator.LoadLstOptions(False)
                                    modGlobal.DriveType = tmpLineItemRecord.DriveType
                                    If dlgConfigurator.GetItemMotorValues(tmpLineItemRecord, "") Then
                                        LineItemParameters = tmpLineItemRecord.Parameters
                                        Populate_LineItemPerformance(tmpLineItemRecord, TmpLineItemPerformance)
                                        i = dlgConfigurator.FileSetLinePerformanceRecord(TmpLineItemPerformance)
                                    End If
                                End If
                            End With
                        End If
                        ' TotalPrice and LineItemMultiplierQtyEtc keep their stored values. Only
                        ' the net price, list price and flags are replaced before the item is
                        ' registered again.
                        NetPrice = convertedMultiplierQtyEtc
                        ListPrice = Quantity * NetPrice 'Quantity * NetPrice
                        QSExclusions = QSandExclusions

                        i = dlgConfigurator.SetLineItemRecord(CInt(gLineItemID), CInt(gSortOrderID), Tag, ModelCode, Quantity, NetPrice, ListPrice, LineItemMultiplierQtyEtc, TotalPrice, QSExclusions, Commission, Comments, UnitType, UnitSize, Coil1, Coil2, LineItemParameters, Coil1Parameters, Coil2Parameters)
                    End If
                End If
                tmpLineItemRecord = Nothing
            End With
        Catch ex As Exception
            ' Any exception inside the Try ends here, for example CDbl on a non-numeric MLP part,
            ' and Err.Number becomes the return value.
            retVal = Err.Number
        End Try

        Return retVal
    End Function

    ''' <summary>
    ''' Copies a calculated clsJobLineItem into the current performance layout by reference. Coil1
    ''' supplies the cooling fields, Coil2 the heating fields, and ElectricData the electrical
    ''' values, with Voltage1 and Voltage2 as the two voltage sets. Every field is assigned, so
    ''' nothing from an earlier line item survives in the shared record.
    ''' </summary>
    Public Sub Populate_LineItemPerformance(ByVal tmpSelectedLineItem As clsJobLineItem, ByRef lineItemPerformanceRecord As tLineItemPerformance)
        With tmpSelectedLineItem
            lineItemPerformanceRecord.Configuration = .CoilConfig
            ' FanSpeed receives the item's CFM, and HP below receives its BHP.
            lineItemPerformanceRecord.FanSpeed = CStr(.CFM)

            lineItemPerformanceRecord.HeatType = .Coil2.CoilType
            lineItemPerformanceRecord.HeatRows = CStr(.Coil2.Rows)
            lineItemPerformanceRecord.HeatEDB = CStr(.Coil2.EDB)
            lineItemPerformanceRecord.HeatGPM = CStr(.Coil2.GPM)
            lineItemPerformanceRecord.HeatGlycol = CStr(.Coil2.PCT)
            lineItemPerformanceRecord.HeatEWT = CStr(.Coil2.EWT)
            lineItemPerformanceRecord.HeatTLD = CStr(.Coil2.TLD)
            lineItemPerformanceRecord.HeatWPD = CStr(.Coil2.WPD)
            lineItemPerformanceRecord.HeatLWT = CStr(.Coil2.LWT)
            lineItemPerformanceRecord.HeatLDB = CStr(.Coil2.LDB)
            lineItemPerformanceRecord.SteamPressure = CStr(.Coil2.Pressure)

            lineItemPerformanceRecord.VOLTAGE1 = CStr(.ElectricData.Voltage1.Voltage)
            lineItemPerformanceRecord.HP = CStr(.BHP)
            lineItemPerformanceRecord.KW1 = CStr(.ElectricData.Voltage1.KW)
            lineItemPerformanceRecord.MotorHP = .ElectricData.MotorHP
            lineItemPerformanceRecord.RPM = CStr(.RPM)

            ' MCA, MOPD and EHFLA are read at index 1 for both voltage sets.
            lineItemPerformanceRecord.MCA1 = CStr(.ElectricData.Voltage1.MCA(1))
            lineItemPerformanceRecord.MOPD1 = CStr(.ElectricData.Voltage1.MOPD(1))


            lineItemPerformanceRecord.CoolType = .Coil1.CoilType
            lineItemPerformanceRecord.CoolRows = CStr(.Coil1.Rows)
            lineItemPerformanceRecord.CoolEDB = CStr(.Coil1.EDB)
            lineItemPerformanceRecord.CoolEWB = CStr(.Coil1.EWB)
            lineItemPerformanceRecord.CoolGPM = CStr(.Coil1.GPM)
            lineItemPerformanceRecord.CoolGlycol = CStr(.Coil1.PCT)
            lineItemPerformanceRecord.CoolEWT = CStr(.Coil1.EWT)
            lineItemPerformanceRecord.CoolSLD = CStr(.Coil1.SLD)
            lineItemPerformanceRecord.CoolTLD = CStr(.Coil1.TLD)
            lineItemPerformanceRecord.CoolLWT = CStr(.Coil1.LWT)
            lineItemPerformanceRecord.CoolLWB = CStr(.Coil1.LWB)
            lineItemPerformanceRecord.CoolWPD = CStr(.Coil1.WPD)
            lineItemPerformanceRecord.CoolLDB = CStr(.Coil1.LDB)

            lineItemPerformanceRecord.CoolSCT = CStr(.Coil1.SCT)
            lineItemPerformanceRecord.CoolSAT = CStr(.Coil1.SAT)

            lineItemPerformanceRecord.Phase = CStr(.ElectricData.Phase)

            lineItemPerformanceRecord.Frequency = CStr(.ElectricData.Frequency)

            lineItemPerformanceRecord.MotorFLA1 = CStr(.ElectricData.Voltage1.MotorFLA)
            lineItemPerformanceRecord.EHFLA1 = CStr(.ElectricData.Voltage1.EHFLA(1))

            ' These second-voltage values, and MotorHP above, are assigned without CStr and rely
            ' on Option Strict Off for the conversion to String.
            lineItemPerformanceRecord.VOLTAGE2 = .ElectricData.Voltage2.Voltage '2nd voltage
            lineItemPerformanceRecord.KW2 = .ElectricData.Voltage2.KW
            lineItemPerformanceRecord.MotorFLA2 = .ElectricData.Voltage2.MotorFLA
            lineItemPerformanceRecord.EHFLA2 = CStr(.ElectricData.Voltage2.EHFLA(1))
            lineItemPerformanceRecord.MCA2 = CStr(.ElectricData.Voltage2.MCA(1))
            lineItemPerformanceRecord.MOPD2 = CStr(.ElectricData.Voltage2.MOPD(1))


            lineItemPerformanceRecord.CoolLDP = CStr(.Coil1.LDP)
            lineItemPerformanceRecord.Watts = CStr(.Watts)
        End With
    End Sub


End Module
