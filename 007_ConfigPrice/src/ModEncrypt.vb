''' <summary>
''' Provides a reversible character shift for the program's record structures: every character code
''' is raised by 100 modulo 256 to encode, and raised by 156 modulo 256 to decode, which undoes the
''' shift because 100 + 156 = 256. The string routines come as Subs that rewrite their ByRef
''' argument (DoEncrypt, encryptS, DoDecrypt) and Functions that return the result (encrypt,
''' decrypt). The per-structure Encrypt/Decrypt pairs run one of these over each listed field in
''' place, and each pair must name the same fields for a round trip. DecryptLineItemPerformance0 and
''' DecryptLineItemPerformance1 decode older performance layouts into the current
''' tLineItemPerformance.
''' </summary>
Module ModEncrypt

    ''' <summary>
    ''' Encodes theValue in place by shifting each character code up by 100 and wrapping at 256. The
    ''' result always has the same length as the input. Applying it twice shifts by 200, so the
    ''' value then needs two decodes; callers must keep track of whether a record is currently
    ''' encoded.
    ''' </summary>
    Public Sub DoEncrypt(ByRef theValue As String)

        Dim I
        Dim J As Integer

        ' Starting empty means an empty input comes back empty. Len of Nothing is 0 in Visual
        ' Basic, so a Nothing argument also comes back as an empty string.
        Dim retStr As String = ""

        ' Mid$ is 1-based, so the loop runs from 1 up to and including Len(theValue), one
        ' character per pass.
        For I = 1 To Len(theValue)
            ' Worked example: "A" has code 65, so 65 + 100 = 165 and it becomes Chr(165). Code 200
            ' gives 300 Mod 256 = 44. The Mod keeps J within 0 to 255, the range Chr accepts here.
            J = (Asc(Mid$(theValue, I, 1)) + 100) Mod 256
            retStr = retStr & Chr(J)
        Next
        ' Replaces the caller's string only after the whole loop, so the input is read unchanged
        ' throughout.
        theValue = retStr

    End Sub
    ''' <summary>
    ''' Performs the same +100 shift as DoEncrypt but returns the result. Although the parameter is
    ''' ByRef, the caller's variable is not modified. This is the form used by the structure helpers
    ''' in assignments such as X = encrypt(X).
    ''' </summary>
    Public Function encrypt(ByRef theValue As String) As String

        Dim I
        Dim J As Integer

        Dim retStr As String = ""

        For I = 1 To Len(theValue)
            ' Same mapping as DoEncrypt: for example, code 65 becomes 165 and code 200 becomes 44.
            J = (Asc(Mid$(theValue, I, 1)) + 100) Mod 256
            retStr = retStr & Chr(J)
        Next
        ' Assigning to the function name sets the return value; an empty or Nothing input returns
        ' "".
        encrypt = retStr

    End Function
    ''' <summary>
    ''' Produces exactly the same in-place result as DoEncrypt, so the two Subs are interchangeable.
    ''' Either one is undone by DoDecrypt or decrypt.
    ''' </summary>
    Public Sub encryptS(ByRef theValue As String)

        Dim I
        Dim J As Integer

        Dim retStr As String = ""

        For I = 1 To Len(theValue)
            J = (Asc(Mid$(theValue, I, 1)) + 100) Mod 256
            retStr = retStr & Chr(J)
        Next
        theValue = retStr

    End Sub
    ''' <summary>
    ''' Decodes in place by adding 156, which equals 256 - 100, so it cancels the +100 shift for any
    ''' code from 0 to 255. Running it on text that was never encoded subtracts 100 from each code
    ''' instead of restoring anything.
    ''' </summary>
    Public Sub DoDecrypt(ByRef theValue As String)

        Dim I
        Dim J As Integer
        Dim retStr As String = ""

        For I = 1 To Len(theValue)
            ' Worked example: 165 + 156 = 321, and 321 Mod 256 = 65, giving "A" back. A wrapped
            ' value works the same way: 44 + 156 = 200 restores code 200.
            J = (Asc(Mid$(theValue, I, 1)) + 156) Mod 256
            retStr = retStr & Chr(J)
        Next
        ' Overwrites the caller's string with the decoded text. The string keeps its length
        ' because each input character yields one output character.
        theValue = retStr

    End Sub
    ''' <summary>
    ''' Performs the same decode as DoDecrypt but returns the result and leaves the ByRef argument
    ''' untouched. The structure helpers use this form field by field.
    ''' </summary>
    Public Function decrypt(ByRef theValue As String) As String

        Dim I
        Dim J As Integer
        Dim retStr As String = ""

        For I = 1 To Len(theValue)
            ' Worked example: Chr(165) → 165 + 156 = 321 → 321 Mod 256 = 65 → "A".
            J = (Asc(Mid$(theValue, I, 1)) + 156) Mod 256
            retStr = retStr & Chr(J)
        Next
        decrypt = retStr

    End Function
    ''' <summary>
    ''' Transforms a Single in place with the affine map x * 9 / 5 + 32. It does not act on
    ''' characters, and DecryptSingle is its inverse.
    ''' </summary>
    Public Sub EncryptSingle(ByRef theValue As Single)
        ' Worked example: 20 becomes 20 * 9 / 5 + 32 = 68, and 0 becomes 32.
        theValue = theValue * 9 / 5 + 32
    End Sub
    ''' <summary>
    ''' Reverses EncryptSingle: (68 - 32) * 5 / 9 = 20. Values are Single, so results that are not
    ''' exactly representable carry Single precision.
    ''' </summary>
    Public Sub DecryptSingle(ByRef theValue As Single)
        theValue = (theValue - 32) * 5 / 9
    End Sub

    ''' <summary>
    ''' Encodes each listed job field through encrypt and writes the result back into the caller's
    ''' structure through the ByRef parameter. The fields are independent, so their order does not
    ''' matter. A field left out of this list is stored unchanged, and if it is added here it must
    ''' also be added to DecryptJobInfo, or it will not read back as it was written.
    ''' </summary>
    Public Sub EncryptJobInfo(ByRef JobInfo As tJobInfo)
        JobInfo.FileVersion = encrypt(JobInfo.FileVersion)
        JobInfo.Client = encrypt(JobInfo.Client)
        JobInfo.Contact = encrypt(JobInfo.Contact)
        JobInfo.EntryDate = encrypt(JobInfo.EntryDate)
        JobInfo.EquipmentList = encrypt(JobInfo.EquipmentList)
        JobInfo.EquipmentNet = encrypt(JobInfo.EquipmentNet)
        JobInfo.JobMultiplier = encrypt(JobInfo.JobMultiplier)
        JobInfo.Name = encrypt(JobInfo.Name)
        JobInfo.OrderDate = encrypt(JobInfo.OrderDate)
        JobInfo.PriceDateCode = encrypt(JobInfo.PriceDateCode)
        JobInfo.PriceVersion = encrypt(JobInfo.PriceVersion)
        JobInfo.PurchaseOrder = encrypt(JobInfo.PurchaseOrder)
        JobInfo.SalesPerson = encrypt(JobInfo.SalesPerson)

    End Sub
    ''' <summary>
    ''' Mirror of EncryptJobInfo over the same thirteen fields. Calling it on a record that is
    ''' already decoded shifts every character down by 100 again.
    ''' </summary>
    Public Sub DecryptJobInfo(ByRef JobInfo As tJobInfo)
        JobInfo.FileVersion = decrypt(JobInfo.FileVersion)
        JobInfo.Client = decrypt(JobInfo.Client)
        JobInfo.Contact = decrypt(JobInfo.Contact)
        JobInfo.EntryDate = decrypt(JobInfo.EntryDate)
        JobInfo.EquipmentList = decrypt(JobInfo.EquipmentList)
        JobInfo.EquipmentNet = decrypt(JobInfo.EquipmentNet)
        JobInfo.JobMultiplier = decrypt(JobInfo.JobMultiplier)
        JobInfo.Name = decrypt(JobInfo.Name)
        JobInfo.OrderDate = decrypt(JobInfo.OrderDate)
        JobInfo.PriceDateCode = decrypt(JobInfo.PriceDateCode)
        JobInfo.PriceVersion = decrypt(JobInfo.PriceVersion)
        JobInfo.PurchaseOrder = decrypt(JobInfo.PurchaseOrder)
        JobInfo.SalesPerson = decrypt(JobInfo.SalesPerson)
    End Sub

    ''' <summary>
    ''' Encodes every listed customer field in place, including the billing and mailing address
    ''' fields and SameAsMailing, through encrypt. Empty fields stay empty because the shift maps ""
    ''' to "".
    ''' </summary>
    Public Sub EncryptCustomerInfo(ByRef CustomerInfo As tCustomerInfo)
        CustomerInfo.AccountNumber = encrypt(CustomerInfo.AccountNumber)
        CustomerInfo.BillingCity = encrypt(CustomerInfo.BillingCity)
        CustomerInfo.BillingState = encrypt(CustomerInfo.BillingState)
        CustomerInfo.BillingStreet1 = encrypt(CustomerInfo.BillingStreet1)
        CustomerInfo.BillingStreet2 = encrypt(CustomerInfo.BillingStreet2)
        CustomerInfo.BillingZipCode = encrypt(CustomerInfo.BillingZipCode)
        CustomerInfo.City = encrypt(CustomerInfo.City)
        CustomerInfo.Client = encrypt(CustomerInfo.Client)
        CustomerInfo.Comments = encrypt(CustomerInfo.Comments)
        CustomerInfo.ContactName = encrypt(CustomerInfo.ContactName)
        CustomerInfo.email = encrypt(CustomerInfo.email)
        CustomerInfo.FaxNumber = encrypt(CustomerInfo.FaxNumber)
        CustomerInfo.PhoneNumber = encrypt(CustomerInfo.PhoneNumber)
        CustomerInfo.SameAsMailing = encrypt(CustomerInfo.SameAsMailing)
        CustomerInfo.State = encrypt(CustomerInfo.State)
        CustomerInfo.Street1 = encrypt(CustomerInfo.Street1)
        CustomerInfo.Street2 = encrypt(CustomerInfo.Street2)
        CustomerInfo.ZipCode = encrypt(CustomerInfo.ZipCode)
    End Sub
    ''' <summary>
    ''' Decodes the same eighteen customer fields that EncryptCustomerInfo encodes. Keep the two
    ''' lists identical when the customer structure changes.
    ''' </summary>
    Public Sub DecryptCustomerInfo(ByRef CustomerInfo As tCustomerInfo)
        CustomerInfo.AccountNumber = decrypt(CustomerInfo.AccountNumber)
        CustomerInfo.BillingCity = decrypt(CustomerInfo.BillingCity)
        CustomerInfo.BillingState = decrypt(CustomerInfo.BillingState)
        CustomerInfo.BillingStreet1 = decrypt(CustomerInfo.BillingStreet1)
        CustomerInfo.BillingStreet2 = decrypt(CustomerInfo.BillingStreet2)
        CustomerInfo.BillingZipCode = decrypt(CustomerInfo.BillingZipCode)
        CustomerInfo.City = decrypt(CustomerInfo.City)
        CustomerInfo.Client = decrypt(CustomerInfo.Client)
        CustomerInfo.Comments = decrypt(CustomerInfo.Comments)
        CustomerInfo.ContactName = decrypt(CustomerInfo.ContactName)
        CustomerInfo.email = decrypt(CustomerInfo.email)
        CustomerInfo.FaxNumber = decrypt(CustomerInfo.FaxNumber)
        CustomerInfo.PhoneNumber = decrypt(CustomerInfo.PhoneNumber)
        CustomerInfo.SameAsMailing = decrypt(CustomerInfo.SameAsMailing)
        CustomerInfo.State = decrypt(CustomerInfo.State)
        CustomerInfo.Street1 = decrypt(CustomerInfo.Street1)
        CustomerInfo.Street2 = decrypt(CustomerInfo.Street2)
        CustomerInfo.ZipCode = decrypt(CustomerInfo.ZipCode)
    End Sub

    ''' <summary>
    ''' Encodes each listed line-item field in place with encrypt, including the price, multiplier
    ''' and quantity fields. Whatever textual form these fields have is shifted character by
    ''' character, so their numeric meaning is unreadable until DecryptLineItem runs.
    ''' </summary>
    Public Sub EncryptLineItem(ByRef LineItem As tLineItem)
        LineItem.CommissionDollars = encrypt(LineItem.CommissionDollars)
        LineItem.QSExclusions = encrypt(LineItem.QSExclusions)
        LineItem.ItemListPrice = encrypt(LineItem.ItemListPrice)
        LineItem.ItemNetPrice = encrypt(LineItem.ItemNetPrice)
        LineItem.LineItemMultiplier = encrypt(LineItem.LineItemMultiplier)
        LineItem.LineItemNumber = encrypt(LineItem.LineItemNumber)
        LineItem.Model = encrypt(LineItem.Model)
        LineItem.Quantity = encrypt(LineItem.Quantity)
        LineItem.Tag = encrypt(LineItem.Tag)
        LineItem.Comments = encrypt(LineItem.Comments)
        LineItem.UnitType = encrypt(LineItem.UnitType)
        LineItem.UnitSize = encrypt(LineItem.UnitSize)
        LineItem.Coil1 = encrypt(LineItem.Coil1)
        LineItem.Coil2 = encrypt(LineItem.Coil2)
        LineItem.LineItemParameters = encrypt(LineItem.LineItemParameters)
        LineItem.Coil1Parameters = encrypt(LineItem.Coil1Parameters)
        LineItem.Coil2Parameters = encrypt(LineItem.Coil2Parameters)
    End Sub
    ''' <summary>
    ''' Reverses EncryptLineItem over the same seventeen fields and restores each one character for
    ''' character.
    ''' </summary>
    Public Sub DecryptLineItem(ByRef LineItem As tLineItem)
        LineItem.CommissionDollars = decrypt(LineItem.CommissionDollars)
        LineItem.QSExclusions = decrypt(LineItem.QSExclusions)
        LineItem.ItemListPrice = decrypt(LineItem.ItemListPrice)
        LineItem.ItemNetPrice = decrypt(LineItem.ItemNetPrice)
        LineItem.LineItemMultiplier = decrypt(LineItem.LineItemMultiplier)
        LineItem.LineItemNumber = decrypt(LineItem.LineItemNumber)
        LineItem.Model = decrypt(LineItem.Model)
        LineItem.Quantity = decrypt(LineItem.Quantity)
        LineItem.Tag = decrypt(LineItem.Tag)
        LineItem.Comments = decrypt(LineItem.Comments)
        LineItem.UnitType = decrypt(LineItem.UnitType)
        LineItem.UnitSize = decrypt(LineItem.UnitSize)
        LineItem.Coil1 = decrypt(LineItem.Coil1)
        LineItem.Coil2 = decrypt(LineItem.Coil2)
        LineItem.LineItemParameters = decrypt(LineItem.LineItemParameters)
        LineItem.Coil1Parameters = decrypt(LineItem.Coil1Parameters)
        LineItem.Coil2Parameters = decrypt(LineItem.Coil2Parameters)

    End Sub

    ''' <summary>
    ''' Encodes the listed detail fields in place, including the two ID fields, Prompt, Popup and
    ''' Weight, using the +100 shift.
    ''' </summary>
    Public Sub EncryptLineItemDetail(ByRef LineItemDetail As tLineItemDetail)
        LineItemDetail.LineItemID = encrypt(LineItemDetail.LineItemID)
        LineItemDetail.OrderDetailID = encrypt(LineItemDetail.OrderDetailID)
        LineItemDetail.PerfFlag = encrypt(LineItemDetail.PerfFlag)
        LineItemDetail.Prompt = encrypt(LineItemDetail.Prompt)
        LineItemDetail.Popup = encrypt(LineItemDetail.Popup)
        LineItemDetail.OptionCode = encrypt(LineItemDetail.OptionCode)
        LineItemDetail.Description = encrypt(LineItemDetail.Description)
        LineItemDetail.MLP = encrypt(LineItemDetail.MLP)
        LineItemDetail.Weight = encrypt(LineItemDetail.Weight)
        LineItemDetail.Screen = encrypt(LineItemDetail.Screen)
    End Sub
    ''' <summary>
    ''' Decodes the same ten detail fields that EncryptLineItemDetail encodes.
    ''' </summary>
    Public Sub DecryptLineItemDetail(ByRef LineItemDetail As tLineItemDetail)
        LineItemDetail.LineItemID = decrypt(LineItemDetail.LineItemID)
        LineItemDetail.OrderDetailID = decrypt(LineItemDetail.OrderDetailID)
        LineItemDetail.PerfFlag = decrypt(LineItemDetail.PerfFlag)
        LineItemDetail.Prompt = decrypt(LineItemDetail.Prompt)
        LineItemDetail.Popup = decrypt(LineItemDetail.Popup)
        LineItemDetail.OptionCode = decrypt(LineItemDetail.OptionCode)
        LineItemDetail.Description = decrypt(LineItemDetail.Description)
        LineItemDetail.MLP = decrypt(LineItemDetail.MLP)
        LineItemDetail.Weight = decrypt(LineItemDetail.Weight)
        LineItemDetail.Screen = decrypt(LineItemDetail.Screen)
    End Sub

    ''' <summary>
    ''' Unlike the other structure helpers, this one passes each field directly to the in-place Sub
    ''' DoEncrypt instead of assigning a returned value. The effect is the same: every listed
    ''' performance field is shifted by +100.
    ''' </summary>
    Public Sub EncryptLineItemPerformance(ByRef LineItemPerformance As tLineItemPerformance)
        ' Passing a field ByRef lets DoEncrypt rewrite that member of the caller's record
        ' directly.
        DoEncrypt(LineItemPerformance.Configuration)
        DoEncrypt(LineItemPerformance.FanSpeed)
        DoEncrypt(LineItemPerformance.HeatType)
        DoEncrypt(LineItemPerformance.HeatRows)
        DoEncrypt(LineItemPerformance.HeatEDB)
        DoEncrypt(LineItemPerformance.HeatGPM)
        DoEncrypt(LineItemPerformance.HeatGlycol)
        DoEncrypt(LineItemPerformance.HeatEWT)
        DoEncrypt(LineItemPerformance.HeatTLD)
        DoEncrypt(LineItemPerformance.HeatWPD)
        DoEncrypt(LineItemPerformance.HeatLWT)
        DoEncrypt(LineItemPerformance.HeatLDB)
        DoEncrypt(LineItemPerformance.SteamPressure)
        DoEncrypt(LineItemPerformance.VOLTAGE1)
        DoEncrypt(LineItemPerformance.HP)
        DoEncrypt(LineItemPerformance.KW1)
        DoEncrypt(LineItemPerformance.MotorHP)
        DoEncrypt(LineItemPerformance.RPM)
        DoEncrypt(LineItemPerformance.MCA1)
        DoEncrypt(LineItemPerformance.MOPD1)
        DoEncrypt(LineItemPerformance.CoolType)
        DoEncrypt(LineItemPerformance.CoolRows)
        DoEncrypt(LineItemPerformance.CoolEDB)
        DoEncrypt(LineItemPerformance.CoolEWB)
        DoEncrypt(LineItemPerformance.CoolGPM)
        DoEncrypt(LineItemPerformance.CoolGlycol)
        DoEncrypt(LineItemPerformance.CoolEWT)
        DoEncrypt(LineItemPerformance.CoolSLD)
        DoEncrypt(LineItemPerformance.CoolTLD)
        DoEncrypt(LineItemPerformance.CoolLWT)
        DoEncrypt(LineItemPerformance.CoolLWB)
        DoEncrypt(LineItemPerformance.CoolWPD)
        DoEncrypt(LineItemPerformance.CoolLDB)
        DoEncrypt(LineItemPerformance.CoolSCT)
        DoEncrypt(LineItemPerformance.CoolSAT)
        DoEncrypt(LineItemPerformance.Phase)
        DoEncrypt(LineItemPerformance.Frequency)
        DoEncrypt(LineItemPerformance.MotorFLA1)
        DoEncrypt(LineItemPerformance.EHFLA1)
        DoEncrypt(LineItemPerformance.VOLTAGE2)
        DoEncrypt(LineItemPerformance.KW2)
        DoEncrypt(LineItemPerformance.MotorFLA2)
        DoEncrypt(LineItemPerformance.EHFLA2)
        DoEncrypt(LineItemPerformance.MCA2)
        DoEncrypt(LineItemPerformance.MOPD2)
        DoEncrypt(LineItemPerformance.CoolLDP)
        ' Watts and CoolLDP come last here, and they are the fields the older-layout converters
        ' set to empty.
        DoEncrypt(LineItemPerformance.Watts)

    End Sub
    ''' <summary>
    ''' Decodes in place the same set of performance fields that EncryptLineItemPerformance encodes,
    ''' using DoDecrypt on each field.
    ''' </summary>
    Public Sub DecryptLineItemPerformance(ByRef LineItemPerformance As tLineItemPerformance)
        DoDecrypt(LineItemPerformance.Configuration)
        DoDecrypt(LineItemPerformance.FanSpeed)
        DoDecrypt(LineItemPerformance.HeatType)
        DoDecrypt(LineItemPerformance.HeatRows)
        DoDecrypt(LineItemPerformance.HeatEDB)
        DoDecrypt(LineItemPerformance.HeatGPM)
        DoDecrypt(LineItemPerformance.HeatGlycol)
        DoDecrypt(LineItemPerformance.HeatEWT)
        DoDecrypt(LineItemPerformance.HeatTLD)
        DoDecrypt(LineItemPerformance.HeatWPD)
        DoDecrypt(LineItemPerformance.HeatLWT)
        DoDecrypt(LineItemPerformance.HeatLDB)
        DoDecrypt(LineItemPerformance.SteamPressure)
        DoDecrypt(LineItemPerformance.VOLTAGE1)
        DoDecrypt(LineItemPerformance.HP)
        DoDecrypt(LineItemPerformance.KW1)
        DoDecrypt(LineItemPerformance.MotorHP)
        DoDecrypt(LineItemPerformance.RPM)
        DoDecrypt(LineItemPerformance.MCA1)
        DoDecrypt(LineItemPerformance.MOPD1)
        DoDecrypt(LineItemPerformance.CoolType)
        DoDecrypt(LineItemPerformance.CoolRows)
        DoDecrypt(LineItemPerformance.CoolEDB)
        DoDecrypt(LineItemPerformance.CoolEWB)
        DoDecrypt(LineItemPerformance.CoolGPM)
        DoDecrypt(LineItemPerformance.CoolGlycol)
        DoDecrypt(LineItemPerformance.CoolEWT)
        DoDecrypt(LineItemPerformance.CoolSLD)
        DoDecrypt(LineItemPerformance.CoolTLD)
        DoDecrypt(LineItemPerformance.CoolLWT)
        DoDecrypt(LineItemPerformance.CoolLWB)
        DoDecrypt(LineItemPerformance.CoolWPD)
        DoDecrypt(LineItemPerformance.CoolLDB)
        DoDecrypt(LineItemPerformance.CoolSCT)
        DoDecrypt(LineItemPerformance.CoolSAT)
        DoDecrypt(LineItemPerformance.Phase)
        DoDecrypt(LineItemPerformance.Frequency)
        DoDecrypt(LineItemPerformance.MotorFLA1)
        DoDecrypt(LineItemPerformance.EHFLA1)
        DoDecrypt(LineItemPerformance.VOLTAGE2)
        DoDecrypt(LineItemPerformance.KW2)
        DoDecrypt(LineItemPerformance.MotorFLA2)
        DoDecrypt(LineItemPerformance.EHFLA2)
        DoDecrypt(LineItemPerformance.MCA2)
        DoDecrypt(LineItemPerformance.MOPD2)
        DoDecrypt(LineItemPerformance.CoolLDP)
        DoDecrypt(LineItemPerformance.Watts)

    End Sub

    ''' <summary>
    ''' Converts a record read in the tLineItemPerformance0 layout into the current layout. First it
    ''' decodes the old record's fields in place, so oldLineItemPerformance is left holding plain
    ''' text after the call. Then it copies them across, and every field of the result ends up
    ''' decoded, not encoded.
    ''' </summary>
    Public Sub DecryptLineItemPerformance0(ByRef oldLineItemPerformance As tLineItemPerformance0, ByRef LineItemPerformance As tLineItemPerformance)
        ' The decode has to happen on the old record before the copy below, because the copy moves
        ' values as they stand.
        DoDecrypt(oldLineItemPerformance.Configuration)
        DoDecrypt(oldLineItemPerformance.FanSpeed)
        DoDecrypt(oldLineItemPerformance.HeatType)
        DoDecrypt(oldLineItemPerformance.HeatRows)
        DoDecrypt(oldLineItemPerformance.HeatEDB)
        DoDecrypt(oldLineItemPerformance.HeatGPM)
        DoDecrypt(oldLineItemPerformance.HeatGlycol)
        DoDecrypt(oldLineItemPerformance.HeatEWT)
        DoDecrypt(oldLineItemPerformance.HeatTLD)
        DoDecrypt(oldLineItemPerformance.HeatWPD)
        DoDecrypt(oldLineItemPerformance.HeatLWT)
        DoDecrypt(oldLineItemPerformance.HeatLDB)
        DoDecrypt(oldLineItemPerformance.SteamPressure)
        ' The old layout has a single VOLTAGE, KW, MCA and MOCP. These map to VOLTAGE1, KW1, MCA1
        ' and MOPD1 in the assignments further down.
        DoDecrypt(oldLineItemPerformance.VOLTAGE)
        DoDecrypt(oldLineItemPerformance.HP)
        DoDecrypt(oldLineItemPerformance.KW)
        DoDecrypt(oldLineItemPerformance.ELEMENTS)
        DoDecrypt(oldLineItemPerformance.RPM)
        DoDecrypt(oldLineItemPerformance.MCA)
        DoDecrypt(oldLineItemPerformance.MOCP)
        DoDecrypt(oldLineItemPerformance.CoolType)
        DoDecrypt(oldLineItemPerformance.CoolRows)
        DoDecrypt(oldLineItemPerformance.CoolEDB)
        DoDecrypt(oldLineItemPerformance.CoolEWB)
        DoDecrypt(oldLineItemPerformance.CoolGPM)
        DoDecrypt(oldLineItemPerformance.CoolGlycol)
        DoDecrypt(oldLineItemPerformance.CoolEWT)
        DoDecrypt(oldLineItemPerformance.CoolSLD)
        DoDecrypt(oldLineItemPerformance.CoolTLD)
        DoDecrypt(oldLineItemPerformance.CoolLWT)
        DoDecrypt(oldLineItemPerformance.CoolLWB)
        DoDecrypt(oldLineItemPerformance.CoolWPD)
        DoDecrypt(oldLineItemPerformance.CoolLDB)
        DoDecrypt(oldLineItemPerformance.CoolSCT)
        DoDecrypt(oldLineItemPerformance.CoolSAT)

        ' From here each current field is filled either from its old counterpart or with "". No
        ' field of the result is left at whatever value it held before.
        LineItemPerformance.Configuration = oldLineItemPerformance.Configuration
        LineItemPerformance.FanSpeed = oldLineItemPerformance.FanSpeed
        LineItemPerformance.HeatType = oldLineItemPerformance.HeatType
        LineItemPerformance.HeatRows = oldLineItemPerformance.HeatRows
        LineItemPerformance.HeatEDB = oldLineItemPerformance.HeatEDB
        LineItemPerformance.HeatGPM = oldLineItemPerformance.HeatGPM
        LineItemPerformance.HeatGlycol = oldLineItemPerformance.HeatGlycol
        LineItemPerformance.HeatEWT = oldLineItemPerformance.HeatEWT
        LineItemPerformance.HeatTLD = oldLineItemPerformance.HeatTLD
        LineItemPerformance.HeatWPD = oldLineItemPerformance.HeatWPD
        LineItemPerformance.HeatLWT = oldLineItemPerformance.HeatLWT
        LineItemPerformance.HeatLDB = oldLineItemPerformance.HeatLDB
        LineItemPerformance.SteamPressure = oldLineItemPerformance.SteamPressure
        ' Renamed fields: VOLTAGE goes to VOLTAGE1 and KW goes to KW1.
        LineItemPerformance.VOLTAGE1 = oldLineItemPerformance.VOLTAGE
        LineItemPerformance.HP = oldLineItemPerformance.HP
        LineItemPerformance.KW1 = oldLineItemPerformance.KW
        ' MotorHP is set to "" because the old layout supplies no MotorHP to copy.
        LineItemPerformance.MotorHP = ""
        LineItemPerformance.RPM = oldLineItemPerformance.RPM
        ' MCA goes to MCA1 and MOCP goes to MOPD1.
        LineItemPerformance.MCA1 = oldLineItemPerformance.MCA
        LineItemPerformance.MOPD1 = oldLineItemPerformance.MOCP
        LineItemPerformance.CoolType = oldLineItemPerformance.CoolType
        LineItemPerformance.CoolRows = oldLineItemPerformance.CoolRows
        LineItemPerformance.CoolEDB = oldLineItemPerformance.CoolEDB
        LineItemPerformance.CoolEWB = oldLineItemPerformance.CoolEWB
        LineItemPerformance.CoolGPM = oldLineItemPerformance.CoolGPM
        LineItemPerformance.CoolGlycol = oldLineItemPerformance.CoolGlycol
        LineItemPerformance.CoolEWT = oldLineItemPerformance.CoolEWT
        LineItemPerformance.CoolSLD = oldLineItemPerformance.CoolSLD
        LineItemPerformance.CoolTLD = oldLineItemPerformance.CoolTLD
        LineItemPerformance.CoolLWT = oldLineItemPerformance.CoolLWT
        LineItemPerformance.CoolLWB = oldLineItemPerformance.CoolLWB
        LineItemPerformance.CoolWPD = oldLineItemPerformance.CoolWPD
        LineItemPerformance.CoolLDB = oldLineItemPerformance.CoolLDB
        LineItemPerformance.CoolSCT = oldLineItemPerformance.CoolSCT
        LineItemPerformance.CoolSAT = oldLineItemPerformance.CoolSAT
        ' The fields from Phase through Watts have no source in the old layout, so they are set to
        ' "". Because "" encodes to "", a later EncryptLineItemPerformance leaves them empty.
        LineItemPerformance.Phase = ""
        LineItemPerformance.Frequency = ""
        LineItemPerformance.MotorFLA1 = ""
        LineItemPerformance.EHFLA1 = ""
        LineItemPerformance.VOLTAGE2 = ""
        LineItemPerformance.KW2 = ""
        LineItemPerformance.MotorFLA2 = ""
        LineItemPerformance.EHFLA2 = ""
        LineItemPerformance.MCA2 = ""
        LineItemPerformance.MOPD2 = ""
        LineItemPerformance.CoolLDP = ""
        LineItemPerformance.Watts = ""

    End Sub

    ''' <summary>
    ''' Converts a record in the tLineItemPerformance1 layout into the current layout. It decodes
    ''' the old record's fields in place and then copies them to the same-named fields, so the
    ''' result comes back decoded. Encode the result with EncryptLineItemPerformance before storing
    ''' it in encoded form.
    ''' </summary>
    Public Sub DecryptLineItemPerformance1(ByRef oldLineItemPerformance As tLineItemPerformance1, ByRef LineItemPerformance As tLineItemPerformance)
        DoDecrypt(oldLineItemPerformance.Configuration)
        DoDecrypt(oldLineItemPerformance.FanSpeed)
        DoDecrypt(oldLineItemPerformance.HeatType)
        DoDecrypt(oldLineItemPerformance.HeatRows)
        DoDecrypt(oldLineItemPerformance.HeatEDB)
        DoDecrypt(oldLineItemPerformance.HeatGPM)
        DoDecrypt(oldLineItemPerformance.HeatGlycol)
        DoDecrypt(oldLineItemPerformance.HeatEWT)
        DoDecrypt(oldLineItemPerformance.HeatTLD)
        DoDecrypt(oldLineItemPerformance.HeatWPD)
        DoDecrypt(oldLineItemPerformance.HeatLWT)
        DoDecrypt(oldLineItemPerformance.HeatLDB)
        DoDecrypt(oldLineItemPerformance.SteamPressure)
        DoDecrypt(oldLineItemPerformance.VOLTAGE1)
        DoDecrypt(oldLineItemPerformance.HP)
        DoDecrypt(oldLineItemPerformance.KW1)
        DoDecrypt(oldLineItemPerformance.MotorHP)
        DoDecrypt(oldLineItemPerformance.RPM)
        DoDecrypt(oldLineItemPerformance.MCA1)
        DoDecrypt(oldLineItemPerformance.MOPD1)
        DoDecrypt(oldLineItemPerformance.CoolType)
        DoDecrypt(oldLineItemPerformance.CoolRows)
        DoDecrypt(oldLineItemPerformance.CoolEDB)
        DoDecrypt(oldLineItemPerformance.CoolEWB)
        DoDecrypt(oldLineItemPerformance.CoolGPM)
        DoDecrypt(oldLineItemPerformance.CoolGlycol)
        DoDecrypt(oldLineItemPerformance.CoolEWT)
        DoDecrypt(oldLineItemPerformance.CoolSLD)
        DoDecrypt(oldLineItemPerformance.CoolTLD)
        DoDecrypt(oldLineItemPerformance.CoolLWT)
        DoDecrypt(oldLineItemPerformance.CoolLWB)
        DoDecrypt(oldLineItemPerformance.CoolWPD)
        DoDecrypt(oldLineItemPerformance.CoolLDB)
        DoDecrypt(oldLineItemPerformance.CoolSCT)
        DoDecrypt(oldLineItemPerformance.CoolSAT)
        ' This layout already has the second electrical set (Phase through MOPD2), so those fields
        ' are decoded and copied here as well.
        DoDecrypt(oldLineItemPerformance.Phase)
        DoDecrypt(oldLineItemPerformance.Frequency)
        DoDecrypt(oldLineItemPerformance.MotorFLA1)
        DoDecrypt(oldLineItemPerformance.EHFLA1)
        DoDecrypt(oldLineItemPerformance.VOLTAGE2)
        DoDecrypt(oldLineItemPerformance.KW2)
        DoDecrypt(oldLineItemPerformance.MotorFLA2)
        DoDecrypt(oldLineItemPerformance.EHFLA2)
        DoDecrypt(oldLineItemPerformance.MCA2)
        DoDecrypt(oldLineItemPerformance.MOPD2)

        ' Each field is copied by the same name; unlike the layout-0 converter, no renaming is
        ' needed.
        LineItemPerformance.Configuration = oldLineItemPerformance.Configuration
        LineItemPerformance.FanSpeed = oldLineItemPerformance.FanSpeed
        LineItemPerformance.HeatType = oldLineItemPerformance.HeatType
        LineItemPerformance.HeatRows = oldLineItemPerformance.HeatRows
        LineItemPerformance.HeatEDB = oldLineItemPerformance.HeatEDB
        LineItemPerformance.HeatGPM = oldLineItemPerformance.HeatGPM
        LineItemPerformance.HeatGlycol = oldLineItemPerformance.HeatGlycol
        LineItemPerformance.HeatEWT = oldLineItemPerformance.HeatEWT
        LineItemPerformance.HeatTLD = oldLineItemPerformance.HeatTLD
        LineItemPerformance.HeatWPD = oldLineItemPerformance.HeatWPD
        LineItemPerformance.HeatLWT = oldLineItemPerformance.HeatLWT
        LineItemPerformance.HeatLDB = oldLineItemPerformance.HeatLDB
        LineItemPerformance.SteamPressure = oldLineItemPerformance.SteamPressure
        LineItemPerformance.VOLTAGE1 = oldLineItemPerformance.VOLTAGE1
        LineItemPerformance.HP = oldLineItemPerformance.HP
        LineItemPerformance.KW1 = oldLineItemPerformance.KW1
        LineItemPerformance.MotorHP = oldLineItemPerformance.MotorHP
        LineItemPerformance.RPM = oldLineItemPerformance.RPM
        LineItemPerformance.MCA1 = oldLineItemPerformance.MCA1
        LineItemPerformance.MOPD1 = oldLineItemPerformance.MOPD1
        LineItemPerformance.CoolType = oldLineItemPerformance.CoolType
        LineItemPerformance.CoolRows = oldLineItemPerformance.CoolRows
        LineItemPerformance.CoolEDB = oldLineItemPerformance.CoolEDB
        LineItemPerformance.CoolEWB = oldLineItemPerformance.CoolEWB
        LineItemPerformance.CoolGPM = oldLineItemPerformance.CoolGPM
        LineItemPerformance.CoolGlycol = oldLineItemPerformance.CoolGlycol
        LineItemPerformance.CoolEWT = oldLineItemPerformance.CoolEWT
        LineItemPerformance.CoolSLD = oldLineItemPerformance.CoolSLD
        LineItemPerformance.CoolTLD = oldLineItemPerformance.CoolTLD
        LineItemPerformance.CoolLWT = oldLineItemPerformance.CoolLWT
        LineItemPerformance.CoolLWB = oldLineItemPerformance.CoolLWB
        LineItemPerformance.CoolWPD = oldLineItemPerformance.CoolWPD
        LineItemPerformance.CoolLDB = oldLineItemPerformance.CoolLDB
        LineItemPerformance.CoolSCT = oldLineItemPerformance.CoolSCT
        LineItemPerformance.CoolSAT = oldLineItemPerformance.CoolSAT
        LineItemPerformance.Phase = oldLineItemPerformance.Phase
        LineItemPerformance.Frequency = oldLineItemPerformance.Frequency
        LineItemPerformance.MotorFLA1 = oldLineItemPerformance.MotorFLA1
        LineItemPerformance.EHFLA1 = oldLineItemPerformance.EHFLA1
        LineItemPerformance.VOLTAGE2 = oldLineItemPerformance.VOLTAGE2
        LineItemPerformance.KW2 = oldLineItemPerformance.KW2
        LineItemPerformance.MotorFLA2 = oldLineItemPerformance.MotorFLA2
        LineItemPerformance.EHFLA2 = oldLineItemPerformance.EHFLA2
        LineItemPerformance.MCA2 = oldLineItemPerformance.MCA2
        LineItemPerformance.MOPD2 = oldLineItemPerformance.MOPD2
        ' CoolLDP and Watts are the only current fields this layout lacks, so they are set to "".
        LineItemPerformance.CoolLDP = ""
        LineItemPerformance.Watts = ""

    End Sub

    ''' <summary>
    ''' Encodes the job's performance default fields in place, such as the temperature, percentage,
    ''' pressure and altitude entries, with the +100 character shift.
    ''' </summary>
    Public Sub EncryptPerfDefaults(ByRef PerfDefaults As tJobPerformanceDefaults)
        PerfDefaults.CoolPCT = encrypt(PerfDefaults.CoolPCT)
        PerfDefaults.HeatPCT = encrypt(PerfDefaults.HeatPCT)
        PerfDefaults.CoolEWT = encrypt(PerfDefaults.CoolEWT)
        PerfDefaults.CoolEDB = encrypt(PerfDefaults.CoolEDB)
        PerfDefaults.CoolEWB = encrypt(PerfDefaults.CoolEWB)
        PerfDefaults.CoolSCT = encrypt(PerfDefaults.CoolSCT)
        PerfDefaults.CoolSAT = encrypt(PerfDefaults.CoolSAT)
        PerfDefaults.HeatEWT = encrypt(PerfDefaults.HeatEWT)
        PerfDefaults.HeatEDB = encrypt(PerfDefaults.HeatEDB)
        PerfDefaults.Pressure = encrypt(PerfDefaults.Pressure)
        PerfDefaults.Altitude = encrypt(PerfDefaults.Altitude)
    End Sub
    ''' <summary>
    ''' Decodes the same eleven default fields that EncryptPerfDefaults encodes.
    ''' </summary>
    Public Sub DecryptPerfDefaults(ByRef PerfDefaults As tJobPerformanceDefaults)
        PerfDefaults.CoolPCT = decrypt(PerfDefaults.CoolPCT)
        PerfDefaults.HeatPCT = decrypt(PerfDefaults.HeatPCT)
        PerfDefaults.CoolEWT = decrypt(PerfDefaults.CoolEWT)
        PerfDefaults.CoolEDB = decrypt(PerfDefaults.CoolEDB)
        PerfDefaults.CoolEWB = decrypt(PerfDefaults.CoolEWB)
        PerfDefaults.CoolSCT = decrypt(PerfDefaults.CoolSCT)
        PerfDefaults.CoolSAT = decrypt(PerfDefaults.CoolSAT)
        PerfDefaults.HeatEWT = decrypt(PerfDefaults.HeatEWT)
        PerfDefaults.HeatEDB = decrypt(PerfDefaults.HeatEDB)
        PerfDefaults.Pressure = decrypt(PerfDefaults.Pressure)
        PerfDefaults.Altitude = decrypt(PerfDefaults.Altitude)
    End Sub

    ''' <summary>
    ''' Encodes each listed ship-to field in place, including the carrier-call fields and
    ''' SameAsClient, through encrypt.
    ''' </summary>
    Public Sub EncryptShipTo(ByRef ShipTo As tShipTo)
        ShipTo.Address = encrypt(ShipTo.Address)
        ShipTo.CarrierCallName = encrypt(ShipTo.CarrierCallName)
        ShipTo.CarrierCallPhoneNumber = encrypt(ShipTo.CarrierCallPhoneNumber)
        ShipTo.CarrierCallRequiredNotification = encrypt(ShipTo.CarrierCallRequiredNotification)
        ShipTo.CarrierCallSpecialInstructions = encrypt(ShipTo.CarrierCallSpecialInstructions)
        ShipTo.City = encrypt(ShipTo.City)
        ShipTo.Comments = encrypt(ShipTo.Comments)
        ShipTo.email = encrypt(ShipTo.email)
        ShipTo.FaxNumber = encrypt(ShipTo.FaxNumber)
        ShipTo.name = encrypt(ShipTo.name)
        ShipTo.PhoneNumber = encrypt(ShipTo.PhoneNumber)
        ShipTo.SameAsClient = encrypt(ShipTo.SameAsClient)
        ShipTo.State = encrypt(ShipTo.State)
        ShipTo.ZipCode = encrypt(ShipTo.ZipCode)
    End Sub

    ''' <summary>
    ''' Reverses EncryptShipTo over the same fourteen fields. Here, as in every decrypt helper in
    ''' this module, a field that was never encoded is shifted down by 100 instead of being left
    ''' alone.
    ''' </summary>
    Public Sub DecryptShipTo(ByRef ShipTo As tShipTo)
        ShipTo.Address = decrypt(ShipTo.Address)
        ShipTo.CarrierCallName = decrypt(ShipTo.CarrierCallName)
        ShipTo.CarrierCallPhoneNumber = decrypt(ShipTo.CarrierCallPhoneNumber)
        ShipTo.CarrierCallRequiredNotification = decrypt(ShipTo.CarrierCallRequiredNotification)
        ShipTo.CarrierCallSpecialInstructions = decrypt(ShipTo.CarrierCallSpecialInstructions)
        ShipTo.City = decrypt(ShipTo.City)
        ShipTo.Comments = decrypt(ShipTo.Comments)
        ShipTo.email = decrypt(ShipTo.email)
        ShipTo.FaxNumber = decrypt(ShipTo.FaxNumber)
        ShipTo.name = decrypt(ShipTo.name)
        ShipTo.PhoneNumber = decrypt(ShipTo.PhoneNumber)
        ShipTo.SameAsClient = decrypt(ShipTo.SameAsClient)
        ShipTo.State = decrypt(ShipTo.State)
        ShipTo.ZipCode = decrypt(ShipTo.ZipCode)
    End Sub

End Module
