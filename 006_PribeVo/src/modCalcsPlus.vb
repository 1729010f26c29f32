''' <summary>
''' Computes coil performance by interpolating tabulated data held in module-level arrays, and
''' supplies fluid correction factors. Each capacity function loads its entering conditions into a
''' six-slot key vector and calls InterpFindMinMax. It then reads the per-key index bounds idx_L and
''' idx_H and copies every grid corner inside them into the InterpPair arrays. InterpOnKey folds
''' adjacent entries together one key at a time until entry 1 holds the result. The cooling and
''' heating paths then scale entry 1 by GetGlycolFactor polynomials. All working arrays are shared,
''' so each call overwrites the previous call's results.
''' </summary>
Module modCalcsPlus

    ''' <summary>
    ''' Equipement type
    ''' </summary>
    ''' <remarks></remarks>
    Public Const TYPE_NONE As Integer = 0
    ''' <summary>
    ''' Type codes index the first dimension of every performance table, Key_Values and num_idx. The
    ''' cooling, DX, heating and steam functions pass the matching literals 1, 2, 3 and 4 as the
    ''' first argument of InterpFindMinMax and InterpOnKey.
    ''' </summary>
    Public Const TYPE_COOLING As Integer = 1
    Public Const TYPE_DX As Integer = 2
    Public Const TYPE_HEATING = 3
    Public Const TYPE_STEAM = 4
    Public Const TYPE_ELECTRIC_PSC = 5
    Public Const TYPE_ELECTRIC_ECM = 6
    ' print and debug flags
    Public bShowInterpTLD As Boolean
    Public bShowInterpSLD As Boolean
    Public bShowInterpAPD As Boolean
    Public bShowInterpWPD As Boolean
    ''' <summary>
    ''' Rewritten throughout each reduction pass rather than set once, so after any pass that
    ''' interpolates it holds the bShowInterpAPD value; it is left as it was when no key needs
    ''' interpolation.
    ''' </summary>
    Public PrintDebugFlag As Boolean

    ' Set the maximum number of interp keys
    Public Const NUM_KEYS As Integer = 5            ' no keys
    ''' <summary>
    ''' Visual Basic array declarations take upper bounds, so every dimension sized by these
    ''' constants has one more slot than its value; MAX_NUM_CFM of 7, for example, allows CFM
    ''' indices 0 through 7.
    ''' </summary>
    Public Const MAX_KEY_VALUES As Integer = 10     ' maximum number of key values for any one key
    Public Const MAX_NUM_TYPES As Integer = 10      ' maximum number of header heater coil types
    Public Const MAX_NUM_CFM As Integer = 7         ' Changed from 10 to 7 to match data in the HDS (JIRA-125)
    Public Const MAX_NUM_GLYCOL As Integer = 9      ' 0%, 10% to 50% in 5% increments, ethyl and propy
    Public Const MAX_NUM_EWT As Integer = 10        ' maximum number of EWT values
    Public Const MAX_NUM_WB As Integer = 10         ' maximum number of WB values
    Public Const MAX_NUM_GPM As Integer = 10        ' maximum number of GPM values

    '' fluid types
    Public Const WATER As Integer = 0
    Public Const ETHYLENE As Integer = 1
    Public Const PROPYLENE As Integer = 2

    '' glycol factor types
    Public Const TYPE_CAPACITY As Integer = 1
    Public Const TYPE_WPD As Integer = 2

    '' operating limits
    Public Const MIN_SCT As Integer = 85
    Public Const MAX_SCT As Integer = 105
    Public Const MIN_SAT As Integer = 42
    Public Const MAX_SAT As Integer = 48
    Public Const MIN_COOL_EWB As Integer = 57
    Public Const MAX_COOL_EWB As Integer = 77
    Public Const MAX_COOL_EDB As Integer = 110
    Public Const MIN_GPM As Integer = 2
    Public Const MAX_GPM As Integer = 16
    Public Const MIN_COOL_EWT As Integer = 42
    Public Const MAX_COOL_EWT As Integer = 48
    Public Const MIN_HEAT_EWT As Integer = 160
    Public Const MAX_HEAT_EWT As Integer = 180
    Public Const MIN_HEAT_EDB As Integer = 40
    Public Const MAX_HEAT_EDB As Integer = 60
    Public Const MIN_STEAM_EDB As Integer = -40
    Public Const MAX_STEAM_EDB As Integer = 80
    Public Const MIN_STEAM_PRESS As Integer = 0
    Public Const MAX_STEAM_PRESS As Integer = 6

    Public Warning As Integer

    '' db/wb key values array
    Public idx_DBWB(11) As Integer
    ''' <summary>
    ''' Per-key lower and upper grid indices, slots 0 to 5, read as loop bounds right after
    ''' InterpFindMinMax returns. Equal bounds mean the key contributes one grid index and is
    ''' skipped by the reduction passes. The second pass writes idx_DBWB values into slot 0, so
    ''' after a call where key 0 varies those slots no longer hold the gathering bounds.
    ''' </summary>
    Public idx_L(5), idx_H(5) As Integer
    Public do_interp(5) As Boolean

    Public Key_Values(MAX_NUM_TYPES, NUM_KEYS, MAX_KEY_VALUES) As Single
    Public num_idx(MAX_NUM_TYPES, NUM_KEYS) As Integer

    '' q/w data value arrays
    Public QT_Values(MAX_NUM_TYPES, MAX_NUM_CFM, MAX_NUM_GLYCOL, MAX_NUM_EWT, MAX_NUM_WB, MAX_NUM_GPM) As Single
    Public QS_Values(MAX_NUM_TYPES, MAX_NUM_CFM, MAX_NUM_GLYCOL, MAX_NUM_EWT, MAX_NUM_WB, MAX_NUM_GPM) As Single
    Public LDB_Values(MAX_NUM_TYPES, MAX_NUM_CFM, MAX_NUM_GLYCOL, MAX_NUM_EWT, MAX_NUM_WB, MAX_NUM_GPM) As Single
    Public LWB_Values(MAX_NUM_TYPES, MAX_NUM_CFM, MAX_NUM_GLYCOL, MAX_NUM_EWT, MAX_NUM_WB, MAX_NUM_GPM) As Single
#Region "    '' additional Heating coil output variables"
    ''' <summary>
    ''' Despite the region heading, PD and BF are read by all four capacity functions, each at its
    ''' own type index.
    ''' </summary>
    Public PD_Values(MAX_NUM_TYPES, MAX_NUM_CFM, MAX_NUM_GLYCOL, MAX_NUM_EWT, MAX_NUM_WB, MAX_NUM_GPM) As Single
    Public BF_Values(MAX_NUM_TYPES, MAX_NUM_CFM, MAX_NUM_GLYCOL, MAX_NUM_EWT, MAX_NUM_WB, MAX_NUM_GPM) As Single
#End Region

    '' additional Cooling/DX coil output variables
    Public APD_Values(MAX_NUM_TYPES, MAX_NUM_CFM, MAX_NUM_GLYCOL, MAX_NUM_EWT, MAX_NUM_WB, MAX_NUM_GPM) As Single


    '' these arrays store the interpolation data pairs so as to simplify the actual interp on key function
    Public InterpPairQT(64) As Single
    Public InterpPairQS(64) As Single
    Public InterpPairPD(64) As Single
    Public InterpPairLDB(64) As Single
    Public InterpPairLWB(64) As Single
    Public InterpPairBF(64) As Single
    Public InterpPairAPD(64) As Single


    '*****************************************************************************
    '
    ' FUNCTION: GetCoolCapacity
    '
    ' DATE: 1/15/99
    ' MODIFIED: Feb. 18, 1999, 6/28/99, 7/29/99, 8/30/99, May 5, 2009
    '
    ' DESCRIPTION: Uses perf data from spreadsheets to compute the cooling coil data
    '
    ' INPUTS:
    '    CFM,
    '    Enter Wet Bulb (EWB),
    '    Enter Water Temp (degF),
    '    Gallons/min
    '    Percent fluid
    '
    ' RETURNS: one Single (capacity), -1 when the perf data is missing
    ' Assumes GLOBAL perf data arrays and other constants
    '
    '*****************************************************************************/
    Public Function GetCoolCapacity(ByVal CFM As Single, ByVal EDB As Single, ByVal EWB As Single, ByVal EWT As Single, _
                                ByVal GPM As Single, ByVal theFluidPct As Integer) As Single

        Dim values(NUM_KEYS) As Single
        Dim I As Integer, j, k, l, m, n As Integer
        Dim ptr, idx As Integer
        Dim num_interp_pairs As Integer
        Dim num_new_pairs As Integer
        Dim Capacity As Single

        '' load the key value array
        values(0) = CFM
        values(1) = theFluidPct
        values(2) = EWT
        values(3) = EWB
        values(4) = GPM
        values(5) = 0

        ' The loops below read idx_L and idx_H immediately after this call with type 1, so they
        ' use whatever bounds the shared arrays hold once it returns.
        InterpFindMinMax(1, values)

        ' Corners are gathered with key 4 varying fastest and key 0 slowest. When each varying key
        ' spans two indices, entries 2*i-1 and 2*i then differ only in the last varying key. The
        ' last-to-first reduction below depends on this nesting order.
        ptr = 0 ' reset ptr

        '' load the interp pairs
        For j = idx_L(0) To idx_H(0) ' CFM loop
            For k = idx_L(1) To idx_H(1) ' FluidPct loop
                For l = idx_L(2) To idx_H(2) ' EWT loop
                    For m = idx_L(3) To idx_H(3) ' EWB loop
                        For n = idx_L(4) To idx_H(4) ' gpm loop
                            ptr = ptr + 1

                            '' cooling
                            InterpPairQT(ptr) = QT_Values(TYPE_COOLING, j, k, l, m, n)
                            InterpPairQS(ptr) = QS_Values(TYPE_COOLING, j, k, l, m, n)
                            InterpPairPD(ptr) = PD_Values(TYPE_COOLING, j, k, l, m, n)
                            InterpPairLDB(ptr) = LDB_Values(TYPE_COOLING, j, k, l, m, n)
                            InterpPairLWB(ptr) = LWB_Values(TYPE_COOLING, j, k, l, m, n) 'coil freeze test
                            InterpPairBF(ptr) = BF_Values(TYPE_COOLING, j, k, l, m, n)

                            InterpPairAPD(ptr) = APD_Values(TYPE_COOLING, j, k, l, m, n)

                            ' A zero or negative QT at any corner ends the whole lookup with -1.
                            ' Entry 1 of every pair array is zeroed first, so every quantity reads
                            ' 0 after a failed lookup. The remaining entries keep whatever was
                            ' loaded.
                            If (InterpPairQT(ptr) <= 0) Then
                                InterpPairQT(1) = 0
                                InterpPairQS(1) = 0
                                InterpPairPD(1) = 0
                                InterpPairLDB(1) = 0
                                InterpPairLWB(1) = 0
                                InterpPairBF(1) = 0
                                InterpPairAPD(1) = 0

                                GetCoolCapacity = -1
                                Exit Function
                            End If
                        Next n
                    Next m
                Next l
            Next k
        Next j

        '' interpolation if necessary
        num_interp_pairs = ptr / 2

        ' Interpolate on the keys from the last to the first
        For I = 5 To 0 Step -1

            ' Before this loop, num_interp_pairs is ptr / 2, computed in floating point and
            ' rounded to the nearest even Integer on assignment. For example, 32 corners give 16
            ' pairs, and a single corner gives 0.5, which rounds to 0.
            num_new_pairs = 0
            ' Worked example, with only keys 3 and 4 varying and all other bounds, slot 5
            ' included, equal. Four corners give two pairs. The key 4 pass folds entries 1,2 into
            ' 1 and 3,4 into 2, leaving one pair. The key 3 pass folds entries 1,2 into 1, then
            ' 1/2 rounds to 0, so later keys do nothing.
            If (idx_L(I) <> idx_H(I)) Then
                ' Writes go to index idx while reads come from 2*idx-1 and 2*idx, which are never
                ' below idx, so each pass folds in place without overwriting an entry it still has
                ' to read.
                For idx = 1 To num_interp_pairs
                    num_new_pairs = num_new_pairs + 1
                    PrintDebugFlag = bShowInterpTLD
                    InterpPairQT(num_new_pairs) = InterpOnKey(1, values, I, InterpPairQT(idx * 2 - 1), InterpPairQT(idx * 2))
                    PrintDebugFlag = bShowInterpSLD
                    InterpPairQS(num_new_pairs) = InterpOnKey(1, values, I, InterpPairQS(idx * 2 - 1), InterpPairQS(idx * 2))
                    PrintDebugFlag = bShowInterpAPD
                    InterpPairPD(num_new_pairs) = InterpOnKey(1, values, I, InterpPairPD(idx * 2 - 1), InterpPairPD(idx * 2))
                    InterpPairLDB(num_new_pairs) = InterpOnKey(1, values, I, InterpPairLDB(idx * 2 - 1), InterpPairLDB(idx * 2))
                    InterpPairLWB(num_new_pairs) = InterpOnKey(1, values, I, InterpPairLWB(idx * 2 - 1), InterpPairLWB(idx * 2)) 'coil freeze test
                    InterpPairBF(num_new_pairs) = InterpOnKey(1, values, I, InterpPairBF(idx * 2 - 1), InterpPairBF(idx * 2))

                    InterpPairAPD(num_new_pairs) = InterpOnKey(1, values, I, InterpPairAPD(idx * 2 - 1), InterpPairAPD(idx * 2))
                Next idx

                ' num_new_pairs counts the folded values, so halving it gives the pairs for the
                ' next key. An odd count rounds to even: 1 gives 0 and 3 gives 2.
                num_interp_pairs = num_new_pairs / 2  'new_num_interp_pairs already has 2x count factored in 
                num_new_pairs = 0
            End If
        Next I

        '   Now interpolate again on keys 0 and 1, key 0 using
        ' the idx_DBWB index pairs
        For I = 0 To 1
            ' Second pass over keys 0 and 1 only, starting from the pair count the first pass left
            ' behind.
            num_new_pairs = 0
            If (idx_L(I) <> idx_H(I)) Then

                For idx = 1 To num_interp_pairs
                    If (I = 0) Then   ' do on DB/WB
                        ' Key 0 bounds are replaced per pair before the InterpOnKey calls and stay
                        ' replaced after the function returns.
                        idx_L(0) = idx_DBWB(idx * 2 - 1)
                        idx_H(0) = idx_DBWB(idx * 2)
                    End If

                    num_new_pairs = num_new_pairs + 1
                    PrintDebugFlag = bShowInterpTLD
                    InterpPairQT(num_new_pairs) = InterpOnKey(1, values, I, InterpPairQT(idx * 2 - 1), InterpPairQT(idx * 2))
                    PrintDebugFlag = bShowInterpSLD
                    InterpPairQS(num_new_pairs) = InterpOnKey(1, values, I, InterpPairQS(idx * 2 - 1), InterpPairQS(idx * 2))
                    PrintDebugFlag = bShowInterpAPD
                    InterpPairPD(num_new_pairs) = InterpOnKey(1, values, I, InterpPairPD(idx * 2 - 1), InterpPairPD(idx * 2))
                    InterpPairLDB(num_new_pairs) = InterpOnKey(1, values, I, InterpPairLDB(idx * 2 - 1), InterpPairLDB(idx * 2))
                    InterpPairLWB(num_new_pairs) = InterpOnKey(1, values, I, InterpPairLWB(idx * 2 - 1), InterpPairLWB(idx * 2))  'coil freeze test
                    InterpPairBF(num_new_pairs) = InterpOnKey(1, values, I, InterpPairBF(idx * 2 - 1), InterpPairBF(idx * 2))

                    InterpPairAPD(num_new_pairs) = InterpOnKey(1, values, I, InterpPairAPD(idx * 2 - 1), InterpPairAPD(idx * 2))

                    Key_Values(TYPE_COOLING, 0, idx_L(0)) = Capacity
                Next idx

                num_interp_pairs = num_new_pairs / 2  'new_num_interp_pairs already has 2x count factored in 
                num_new_pairs = 0
            End If
        Next I
        '' Apply the glycol factors: capacity factor on QT and QS,
        ' water pressure drop factor on PD
        Dim FluidTypeCorrect As Double

        ' Literals 1 and 2 are TYPE_CAPACITY and TYPE_WPD. Only entry 1 is corrected: the capacity
        ' factor scales QT and QS, the WPD factor scales PD, and LDB, LWB, BF and APD are left
        ' unscaled. A percent of +10 gives a capacity factor of about 0.947, and 0 leaves the
        ' values unchanged. A percent of 5 or 55 gives 0, so the returned capacity is 0.
        FluidTypeCorrect = GetGlycolFactor(TYPE_COOLING, 1, theFluidPct)
        InterpPairQT(1) = InterpPairQT(1) * FluidTypeCorrect
        InterpPairQS(1) = InterpPairQS(1) * FluidTypeCorrect
        InterpPairPD(1) = InterpPairPD(1) * GetGlycolFactor(TYPE_COOLING, 2, theFluidPct)

        '' return
        Return InterpPairQT(1)
    End Function

    '************************************************************************************
    ' FUNCTION: GetDXCapacity
    '
    ' DATE: 4/27/01
    '
    ' DESCRIPTION: Uses perf data from spreadsheets to compute
    '  DX and Heat Pump heat exchange data.  Interp is on the actual SCT and SAT values
    '
    ' INPUTS: Five Keys
    '
    '  KEY  VALUES
    '   0   CFM
    '   1   none
    '   2   SCT
    '   3   EWB
    '   4   SAT
    '
    ' RETURNS: capacity, -1 when the perf data is missing
    ' Assumes GLOBAL perf data arrays and other constants
    '************************************************************************************/
    Public Function GetDXCapacity(ByVal CFM As Single, ByVal EDB As Single, ByVal EWB As Single, ByVal SCT As Single, ByVal SAT As Single) As Single

        ' Slots hold CFM, 0, SCT, EWB and SAT. EDB appears only in the zero check and never
        ' becomes a key, and no glycol correction is applied on this path.
        Dim values(NUM_KEYS) As Single
        Dim I As Integer, j, k, l, m, n As Integer
        Dim ptr, idx As Integer
        Dim num_interp_pairs As Integer
        Dim num_new_pairs As Integer
        Dim Capacity As Single

        ' ** on no entry return 0
        If (CFM * EDB * EWB * SCT * SAT = 0) Then
            ' The product is 0 whenever any of the five inputs is 0. Entry 1 of every pair array
            ' is then cleared and 0 is returned, distinct from the -1 missing-data result.
            InterpPairQT(1) = 0
            InterpPairQS(1) = 0
            InterpPairPD(1) = 0
            InterpPairLDB(1) = 0
            InterpPairLWB(1) = 0
            InterpPairBF(1) = 0
            InterpPairAPD(1) = 0

            Return 0
        End If

        '' load the key value array
        values(0) = CFM
        values(1) = 0
        values(2) = SCT
        values(3) = EWB
        values(4) = SAT
        values(5) = 0

        ' Any exception raised inside the block is caught and discarded. The result was set to 0
        ' first, so the caller then receives 0, the same as the no-entry case, and the pair arrays
        ' may be left partly folded.
        Try

            GetDXCapacity = 0

            ' find the setpoint extents for the entering quantities
            InterpFindMinMax(2, values)

            ' Gathering and in-place folding follow the GetCoolCapacity scheme, with the TYPE_DX
            ' slice and literal 2 passed to the interpolation helpers.
            ptr = 0 'reset ptr

            '' load the interp pairs
            For j = idx_L(0) To idx_H(0) ' CFM loop
                For k = idx_L(1) To idx_H(1) ' key 1 loop
                    For l = idx_L(2) To idx_H(2) ' SCT loop
                        For m = idx_L(3) To idx_H(3) ' EWB loop
                            For n = idx_L(4) To idx_H(4) ' SAT loop
                                ptr = ptr + 1

                                '' cooling
                                InterpPairQT(ptr) = QT_Values(TYPE_DX, j, k, l, m, n)
                                InterpPairQS(ptr) = QS_Values(TYPE_DX, j, k, l, m, n)
                                InterpPairPD(ptr) = PD_Values(TYPE_DX, j, k, l, m, n)
                                InterpPairLDB(ptr) = LDB_Values(TYPE_DX, j, k, l, m, n)
                                InterpPairLWB(ptr) = LWB_Values(TYPE_DX, j, k, l, m, n)
                                InterpPairBF(ptr) = BF_Values(TYPE_DX, j, k, l, m, n)
                                InterpPairAPD(ptr) = APD_Values(TYPE_DX, j, k, l, m, n)

                                ' A non-positive QT at any DX corner gives -1; Exit Function
                                ' inside the Try returns that value directly.
                                If (InterpPairQT(ptr) <= 0) Then
                                    InterpPairQT(1) = 0
                                    InterpPairQS(1) = 0
                                    InterpPairPD(1) = 0
                                    InterpPairLDB(1) = 0
                                    InterpPairLWB(1) = 0
                                    InterpPairBF(1) = 0
                                    InterpPairAPD(1) = 0

                                    GetDXCapacity = -1
                                    Exit Function
                                End If

                            Next n
                        Next m
                    Next l
                Next k
            Next j

            '' interpolation if necessary
            num_interp_pairs = ptr / 2

            ' Interpolate on the keys from the last to the first
            For I = 5 To 0 Step -1
                num_new_pairs = 0

                ' Keys with equal bounds, including key 1 when it resolves to a single index, are
                ' skipped, so the pair count is halved only for keys that vary.
                If (idx_L(I) <> idx_H(I)) Then
                    For idx = 1 To num_interp_pairs
                        num_new_pairs = num_new_pairs + 1
                        PrintDebugFlag = bShowInterpTLD
                        InterpPairQT(num_new_pairs) = InterpOnKey(2, values, I, InterpPairQT(idx * 2 - 1), InterpPairQT(idx * 2))
                        PrintDebugFlag = bShowInterpSLD
                        InterpPairQS(num_new_pairs) = InterpOnKey(2, values, I, InterpPairQS(idx * 2 - 1), InterpPairQS(idx * 2))
                        PrintDebugFlag = bShowInterpAPD
                        InterpPairPD(num_new_pairs) = InterpOnKey(2, values, I, InterpPairPD(idx * 2 - 1), InterpPairPD(idx * 2))
                        InterpPairLDB(num_new_pairs) = InterpOnKey(2, values, I, InterpPairLDB(idx * 2 - 1), InterpPairLDB(idx * 2))
                        InterpPairLWB(num_new_pairs) = InterpOnKey(2, values, I, InterpPairLWB(idx * 2 - 1), InterpPairLWB(idx * 2))
                        InterpPairBF(num_new_pairs) = InterpOnKey(2, values, I, InterpPairBF(idx * 2 - 1), InterpPairBF(idx * 2))
                        InterpPairAPD(num_new_pairs) = InterpOnKey(2, values, I, InterpPairAPD(idx * 2 - 1), InterpPairAPD(idx * 2))
                    Next idx

                    num_interp_pairs = num_new_pairs / 2 'new_num_interp_pairs already has 2x count factored in 
                    num_new_pairs = 0
                End If
            Next I

            '   Now interpolate again on keys 0 and 1, key 0 using
            ' the idx_DBWB index pairs
            For I = 0 To 1
                num_new_pairs = 0
                ' Same second pass over keys 0 and 1 as the cooling path, with the key 0 bounds
                ' replaced from idx_DBWB for each pair.
                If (idx_L(I) <> idx_H(I)) Then

                    For idx = 1 To num_interp_pairs
                        If (I = 0) Then   ' do on DB/WB
                            idx_L(0) = idx_DBWB(idx * 2 - 1)
                            idx_H(0) = idx_DBWB(idx * 2)
                        End If
                        num_new_pairs += 1
                        PrintDebugFlag = bShowInterpTLD
                        InterpPairQT(num_new_pairs) = InterpOnKey(2, values, I, InterpPairQT(idx * 2 - 1), InterpPairQT(idx * 2))

                        PrintDebugFlag = bShowInterpSLD
                        InterpPairQS(num_new_pairs) = InterpOnKey(2, values, I, InterpPairQS(idx * 2 - 1), InterpPairQS(idx * 2))

                        PrintDebugFlag = bShowInterpAPD
                        InterpPairPD(num_new_pairs) = InterpOnKey(2, values, I, InterpPairPD(idx * 2 - 1), InterpPairPD(idx * 2))
                        InterpPairLDB(num_new_pairs) = InterpOnKey(2, values, I, InterpPairLDB(idx * 2 - 1), InterpPairLDB(idx * 2))
                        InterpPairLWB(num_new_pairs) = InterpOnKey(2, values, I, InterpPairLWB(idx * 2 - 1), InterpPairLWB(idx * 2))
                        InterpPairBF(num_new_pairs) = InterpOnKey(2, values, I, InterpPairBF(idx * 2 - 1), InterpPairBF(idx * 2))
                        InterpPairAPD(num_new_pairs) = InterpOnKey(2, values, I, InterpPairAPD(idx * 2 - 1), InterpPairAPD(idx * 2))
                        Key_Values(TYPE_DX, 0, idx_L(0)) = Capacity
                    Next idx

                    num_interp_pairs = num_new_pairs / 2  'new_num_interp_pairs already has 2x count factored in 
                    num_new_pairs = 0
                End If
            Next I
            ' Returns QT from entry 1 with no fluid correction; QS, PD and the other quantities in
            ' entry 1 are likewise uncorrected.
            GetDXCapacity = InterpPairQT(1)

        Catch ex As Exception

        End Try
    End Function

#Region " Steam "

    '***************************************************************************
    '
    ' FUNCTION: GetSteamCapacity
    '
    ' DATE: 03/26/2002
    '
    ' DESCRIPTION: Uses perf data to compute the steam coil capacity
    '
    ' INPUTS:
    '
    '  KEY  VALUES
    '   0   CFM
    '   3   EDB
    '
    ' RETURNS: capacity, -1 when the perf data is missing
    '   Assumes GLOBAL perf data arrays and other constants.
    '
    '***************************************************************************/
    Public Function GetSteamCapacity(ByVal CFM As Single, ByVal EDB As Single, ByVal PRESSURE As Single) As Single

        ' Only key 0 (CFM) and key 3 (EDB) receive inputs; keys 1, 2, 4 and 5 are set to 0.
        Dim values(NUM_KEYS) As Single
        Dim I As Integer, j, k, l, m, n As Integer
        Dim ptr, idx As Integer
        Dim num_interp_pairs As Integer
        Dim num_new_pairs As Integer
        Dim Capacity As Single


        '' ** on no entry return 0
        If (CFM * EDB = 0) Then
            ' The no-entry check covers only CFM and EDB. An EDB of exactly 0 returns 0, while
            ' negative EDB values pass, and entry 1 of every pair array is cleared first.
            InterpPairQT(1) = 0
            InterpPairQS(1) = 0
            InterpPairPD(1) = 0
            InterpPairLDB(1) = 0
            InterpPairLWB(1) = 0
            InterpPairBF(1) = 0
            InterpPairAPD(1) = 0

            Return 0
        End If

        '' load the key value array
        values(0) = CFM
        values(1) = 0
        values(2) = 0
        values(3) = EDB
        values(4) = 0
        values(5) = 0

        '   find the setpoint extents

        InterpFindMinMax(4, values)

        ' Type 4 goes to InterpFindMinMax and InterpOnKey. The loops still nest over all five grid
        ' dimensions, so each key with equal bounds contributes one index.
        ptr = 0 ' reset ptr

        For j = idx_L(0) To idx_H(0) ' CFM loop
            For k = idx_L(1) To idx_H(1) ' key 1 loop
                For l = idx_L(2) To idx_H(2) ' key 2 loop
                    For m = idx_L(3) To idx_H(3) ' EDB loop
                        For n = idx_L(4) To idx_H(4) ' key 4 loop
                            ptr = ptr + 1
                            InterpPairQT(ptr) = QT_Values(TYPE_STEAM, j, k, l, m, n)
                            InterpPairQS(ptr) = QS_Values(TYPE_STEAM, j, k, l, m, n)
                            InterpPairPD(ptr) = PD_Values(TYPE_STEAM, j, k, l, m, n)
                            InterpPairLDB(ptr) = LDB_Values(TYPE_STEAM, j, k, l, m, n)
                            InterpPairLWB(ptr) = LWB_Values(TYPE_STEAM, j, k, l, m, n)
                            InterpPairBF(ptr) = BF_Values(TYPE_STEAM, j, k, l, m, n)
                            InterpPairAPD(ptr) = APD_Values(TYPE_STEAM, j, k, l, m, n)

                            ' A non-positive QT at any steam corner returns -1 with entry 1 of
                            ' each pair array zeroed.
                            If (InterpPairQT(ptr) <= 0) Then
                                InterpPairQT(1) = 0
                                InterpPairQS(1) = 0
                                InterpPairPD(1) = 0
                                InterpPairLDB(1) = 0
                                InterpPairLWB(1) = 0
                                InterpPairBF(1) = 0
                                InterpPairAPD(1) = 0

                                GetSteamCapacity = -1
                                Exit Function
                            End If

                        Next n
                    Next m
                Next l
            Next k
        Next j

        '' interpolation if necessary
        num_interp_pairs = ptr / 2

        ' Interpolate on the keys from the last to the first
        For I = 5 To 0 Step -1
            num_new_pairs = 0
            ' Suppose keys 1, 2, 4 and 5 have equal bounds and keys 0 and 3 span two indices each.
            ' Four corners are loaded, and two passes, key 3 then key 0, fold them into entry 1.
            If (idx_L(I) <> idx_H(I)) Then

                For idx = 1 To num_interp_pairs
                    num_new_pairs = num_new_pairs + 1
                    PrintDebugFlag = bShowInterpTLD
                    InterpPairQT(num_new_pairs) = InterpOnKey(4, values, I, InterpPairQT(idx * 2 - 1), InterpPairQT(idx * 2))
                    PrintDebugFlag = bShowInterpSLD
                    InterpPairQS(num_new_pairs) = InterpOnKey(4, values, I, InterpPairQS(idx * 2 - 1), InterpPairQS(idx * 2))
                    PrintDebugFlag = bShowInterpAPD
                    InterpPairPD(num_new_pairs) = InterpOnKey(4, values, I, InterpPairPD(idx * 2 - 1), InterpPairPD(idx * 2))
                    InterpPairLDB(num_new_pairs) = InterpOnKey(4, values, I, InterpPairLDB(idx * 2 - 1), InterpPairLDB(idx * 2))
                    InterpPairLWB(num_new_pairs) = InterpOnKey(4, values, I, InterpPairLWB(idx * 2 - 1), InterpPairLWB(idx * 2))
                    InterpPairBF(num_new_pairs) = InterpOnKey(4, values, I, InterpPairBF(idx * 2 - 1), InterpPairBF(idx * 2))

                    InterpPairAPD(num_new_pairs) = InterpOnKey(4, values, I, InterpPairAPD(idx * 2 - 1), InterpPairAPD(idx * 2))
                Next idx

                num_interp_pairs = num_new_pairs / 2  'new_num_interp_pairs already has 2x count factored in 
                num_new_pairs = 0
            End If
        Next I

        '   Now interpolate again on keys 0 and 1, key 0 using
        ' the idx_DBWB index pairs
        For I = 0 To 1
            num_new_pairs = 0
            If (idx_L(I) <> idx_H(I)) Then

                For idx = 1 To num_interp_pairs
                    If (I = 0) Then   ' do on DB/WB
                        ' Per-pair key 0 bounds come from idx_DBWB here too, and they remain in
                        ' idx_L(0) and idx_H(0) after return.
                        idx_L(0) = idx_DBWB(idx * 2 - 1)
                        idx_H(0) = idx_DBWB(idx * 2)
                    End If
                    num_new_pairs = num_new_pairs + 1
                    PrintDebugFlag = bShowInterpTLD
                    InterpPairQT(num_new_pairs) = InterpOnKey(4, values, I, InterpPairQT(idx * 2 - 1), InterpPairQT(idx * 2))
                    PrintDebugFlag = bShowInterpSLD
                    InterpPairQS(num_new_pairs) = InterpOnKey(4, values, I, InterpPairQS(idx * 2 - 1), InterpPairQS(idx * 2))
                    PrintDebugFlag = bShowInterpAPD
                    InterpPairPD(num_new_pairs) = InterpOnKey(4, values, I, InterpPairPD(idx * 2 - 1), InterpPairPD(idx * 2))
                    InterpPairLDB(num_new_pairs) = InterpOnKey(4, values, I, InterpPairLDB(idx * 2 - 1), InterpPairLDB(idx * 2))
                    InterpPairLWB(num_new_pairs) = InterpOnKey(4, values, I, InterpPairLWB(idx * 2 - 1), InterpPairLWB(idx * 2))
                    InterpPairBF(num_new_pairs) = InterpOnKey(4, values, I, InterpPairBF(idx * 2 - 1), InterpPairBF(idx * 2))

                    InterpPairAPD(num_new_pairs) = InterpOnKey(4, values, I, InterpPairAPD(idx * 2 - 1), InterpPairAPD(idx * 2))

                    Key_Values(TYPE_STEAM, 0, idx_L(0)) = Capacity
                Next idx

                num_interp_pairs = num_new_pairs / 2  'new_num_interp_pairs already has 2x count factored in 
                num_new_pairs = 0
            End If
        Next I
        ' The steam result has no fluid correction; the returned QT is entry 1 as folded.
        GetSteamCapacity = InterpPairQT(1)

    End Function

#End Region


#Region " Heating "

    '*****************************************************************************
    '
    ' FUNCTION: GetHeatCapacity
    '
    ' DATE: 1/15/99
    ' MODIFIED: Feb. 18, 1999, 6/28/99, 7/29/99, 8/30/99
    '
    ' DESCRIPTION: Uses perf data to compute the heating coil capacity
    '
    ' INPUTS:
    '   CFM,
    '   Enter Dry Bulb (EDB),
    '   Enter Water Temp (degF),
    '   Gallons/min
    '   Percent fluid
    '
    ' RETURNS: 1 Single (capacity), -1 when the perf data is missing
    '   Assumes GLOBAL perf data arrays and other constants.
    '
    '*****************************************************************************/
    Public Function GetHeatCapacity(ByVal CFM As Single, ByVal EDB As Single, ByVal EWT As Single, ByVal GPM As Single, ByVal theFluidPct As Integer) As Single

        ' Same key layout as cooling except slot 3 carries EDB instead of EWB; type 3 selects the
        ' heating slice and interpolation data.
        Dim values(NUM_KEYS) As Single
        Dim I As Integer, j, k, l, m, n As Integer
        Dim ptr, idx As Integer
        Dim num_interp_pairs As Integer
        Dim num_new_pairs As Integer
        Dim Capacity As Single


        '' load the key value array
        values(0) = CFM
        values(1) = theFluidPct
        values(2) = EWT
        values(3) = EDB
        values(4) = GPM
        values(5) = 0

        '' find the extents
        InterpFindMinMax(3, values)

        ptr = 0 ' reset ptr

        '' load the interp pairs
        For j = idx_L(0) To idx_H(0) ' CFM loop
            For k = idx_L(1) To idx_H(1) ' FluidPct loop
                For l = idx_L(2) To idx_H(2) ' EWT loop
                    For m = idx_L(3) To idx_H(3) ' EDB loop
                        For n = idx_L(4) To idx_H(4) ' gpm loop
                            ptr = ptr + 1
                            ' Corners are copied from the TYPE_HEATING slice with key 4 (GPM)
                            ' varying fastest, matching the fold order below.
                            InterpPairQT(ptr) = QT_Values(TYPE_HEATING, j, k, l, m, n)
                            InterpPairQS(ptr) = QS_Values(TYPE_HEATING, j, k, l, m, n)
                            InterpPairPD(ptr) = PD_Values(TYPE_HEATING, j, k, l, m, n)
                            InterpPairLDB(ptr) = LDB_Values(TYPE_HEATING, j, k, l, m, n)
                            InterpPairLWB(ptr) = LWB_Values(TYPE_HEATING, j, k, l, m, n)
                            InterpPairBF(ptr) = BF_Values(TYPE_HEATING, j, k, l, m, n)

                            InterpPairAPD(ptr) = APD_Values(TYPE_HEATING, j, k, l, m, n)

                            If (InterpPairQT(ptr) <= 0) Then
                                InterpPairQT(1) = 0
                                InterpPairQS(1) = 0
                                InterpPairPD(1) = 0
                                InterpPairLDB(1) = 0
                                InterpPairLWB(1) = 0
                                InterpPairBF(1) = 0

                                InterpPairAPD(1) = 0

                                GetHeatCapacity = -1
                                Exit Function
                            End If

                        Next n
                    Next m
                Next l
            Next k
        Next j

        '' interpolation if necessary
        num_interp_pairs = ptr / 2

        ' Interpolate on the keys from the last to the first
        For I = 5 To 0 Step -1
            num_new_pairs = 0
            ' Each varying key, from slot 5 down to 0, folds pairs in place and halves the pair
            ' count. GPM is folded first and CFM last, as in cooling.
            If (idx_L(I) <> idx_H(I)) Then

                For idx = 1 To num_interp_pairs
                    num_new_pairs = num_new_pairs + 1
                    PrintDebugFlag = bShowInterpTLD
                    InterpPairQT(num_new_pairs) = InterpOnKey(3, values, I, InterpPairQT(idx * 2 - 1), InterpPairQT(idx * 2))
                    PrintDebugFlag = bShowInterpSLD
                    InterpPairQS(num_new_pairs) = InterpOnKey(3, values, I, InterpPairQS(idx * 2 - 1), InterpPairQS(idx * 2))
                    PrintDebugFlag = bShowInterpAPD
                    InterpPairPD(num_new_pairs) = InterpOnKey(3, values, I, InterpPairPD(idx * 2 - 1), InterpPairPD(idx * 2))
                    InterpPairLDB(num_new_pairs) = InterpOnKey(3, values, I, InterpPairLDB(idx * 2 - 1), InterpPairLDB(idx * 2))
                    InterpPairLWB(num_new_pairs) = InterpOnKey(3, values, I, InterpPairLWB(idx * 2 - 1), InterpPairLWB(idx * 2))
                    InterpPairBF(num_new_pairs) = InterpOnKey(3, values, I, InterpPairBF(idx * 2 - 1), InterpPairBF(idx * 2))

                    InterpPairAPD(num_new_pairs) = InterpOnKey(3, values, I, InterpPairAPD(idx * 2 - 1), InterpPairAPD(idx * 2))
                Next idx

                num_interp_pairs = num_new_pairs / 2  'new_num_interp_pairs already has 2x count factored in 
                num_new_pairs = 0
            End If
        Next I

        '   Now interpolate again on keys 0 and 1, key 0 using
        ' the idx_DBWB index pairs
        For I = 0 To 1
            num_new_pairs = 0
            If (idx_L(I) <> idx_H(I)) Then

                For idx = 1 To num_interp_pairs
                    If (I = 0) Then   ' do on DB/WB
                        ' For key 0, each pair gets its own bounds from two consecutive idx_DBWB
                        ' entries.
                        idx_L(0) = idx_DBWB(idx * 2 - 1)
                        idx_H(0) = idx_DBWB(idx * 2)
                    End If
                    num_new_pairs = num_new_pairs + 1
                    PrintDebugFlag = bShowInterpTLD
                    InterpPairQT(num_new_pairs) = InterpOnKey(3, values, I, InterpPairQT(idx * 2 - 1), InterpPairQT(idx * 2))
                    PrintDebugFlag = bShowInterpSLD
                    InterpPairQS(num_new_pairs) = InterpOnKey(3, values, I, InterpPairQS(idx * 2 - 1), InterpPairQS(idx * 2))
                    PrintDebugFlag = bShowInterpAPD
                    InterpPairPD(num_new_pairs) = InterpOnKey(3, values, I, InterpPairPD(idx * 2 - 1), InterpPairPD(idx * 2))
                    InterpPairLDB(num_new_pairs) = InterpOnKey(3, values, I, InterpPairLDB(idx * 2 - 1), InterpPairLDB(idx * 2))
                    InterpPairLWB(num_new_pairs) = InterpOnKey(3, values, I, InterpPairLWB(idx * 2 - 1), InterpPairLWB(idx * 2))
                    InterpPairBF(num_new_pairs) = InterpOnKey(3, values, I, InterpPairBF(idx * 2 - 1), InterpPairBF(idx * 2))

                    InterpPairAPD(num_new_pairs) = InterpOnKey(3, values, I, InterpPairAPD(idx * 2 - 1), InterpPairAPD(idx * 2))

                    Key_Values(TYPE_HEATING, 0, idx_L(0)) = Capacity
                Next idx

                num_interp_pairs = num_new_pairs / 2  'new_num_interp_pairs already has 2x count factored in 
                num_new_pairs = 0
            End If
        Next I

        '' Apply the glycol factors: capacity factor on QT and QS,
        ' water pressure drop factor on PD
        Dim FluidTypeCorrect As Double

        ' Applies the TYPE_HEATING polynomials to entry 1 only: the capacity factor on QT and QS
        ' and the WPD factor on PD. Any nonzero percent whose magnitude is outside 10 to 50 gives
        ' factor 0 and so a returned capacity of 0.
        FluidTypeCorrect = GetGlycolFactor(TYPE_HEATING, 1, theFluidPct)
        InterpPairQT(1) = InterpPairQT(1) * FluidTypeCorrect
        InterpPairQS(1) = InterpPairQS(1) * FluidTypeCorrect
        InterpPairPD(1) = InterpPairPD(1) * GetGlycolFactor(TYPE_HEATING, 2, theFluidPct)

        '' return
        Return InterpPairQT(1)


    End Function

#End Region


#Region " GetFluidHeatCapGal "

    '*************************************************************************
    'GetFluidHeatCapGal()
    '   Fluid heat capacity factor per gallon (500 for water).
    '   A positive fluid type percent is ethylene, otherwise propylene.
    '*************************************************************************
    Public Function GetFluidHeatCapGal(ByVal FluidTypePct As Integer) As Single

        Dim heatCap As Single = 500
        Dim fluidType As Integer

        ' Any positive percent selects ETHYLENE, and zero or negative percents select PROPYLENE.
        ' At 0 the result is still 500, because 0 is outside the polynomial range.
        If (FluidTypePct > 0) Then
            fluidType = ETHYLENE
        Else
            fluidType = PROPYLENE
        End If
        ' Passes the signed percent; the overload takes its magnitude, so -30 and +30 differ only
        ' in the fluid chosen here.
        heatCap = GetFluidHeatCapGal(fluidType, FluidTypePct)
        Return heatCap

    End Function

    ''' <summary>
    ''' Returns 500 unless the absolute percent is between 10 and 60 inclusive and the fluid is
    ''' ETHYLENE or PROPYLENE; in that case a quadratic in the percent lowers the value.
    ''' </summary>
    Public Function GetFluidHeatCapGal(ByVal fluidType As Integer, ByVal FluidTypePct As Integer) As Single

        Dim heatCap As Single = 500
        Dim X As Double = Math.Abs(FluidTypePct)

        ' Bounds are inclusive: 10 and 60 use the polynomial, while 9 and 61 return 500. This
        ' range is wider than the 10 to 50 that GetGlycolFactor accepts.
        If ((X >= 10) And (X <= 60)) Then
            Select Case fluidType
                Case ETHYLENE
                    ' Ethylene example at 30: 500 - 0.0047*900 - 1.4786*30 = 500 - 4.23 - 44.358 =
                    ' 451.412.
                    heatCap = CSng(-0.0047 * X ^ 2 - 1.4786 * X + 500)
                Case PROPYLENE
                    ' Propylene example at 30: 500 - 0.0156*900 - 0.5103*30 = 500 - 14.04 - 15.309
                    ' = 470.651; at 60 it is 500 - 56.16 - 30.618 = 413.222.
                    heatCap = CSng(-0.0156 * X ^ 2 - 0.5103 * X + 500)
                Case Else
                    ' WATER and any unknown fluid code keep 500 even inside the percent range.
                    heatCap = 500
            End Select
        End If
        Return heatCap

    End Function

#End Region


#Region " GetGlycolFactor "


    '*************************************************************************
    'GetGlycolFactor()
    'receives(3)
    '   Coil Type [TYPE_COOLING, TYPE_HEATING]
    '   factor [TYPE_CAPACITY, TYPE_WPD]
    '   Fluid Type Percent, its sign selects the fluid
    'returns(1)
    '   factor
    'Algorithm:
    '   For %=0 the factor is 1
    '   Otherwise use a 6th degree polynomial of the percent
    '*************************************************************************
    Public Function GetGlycolFactor(ByVal coilType As Integer, ByVal factorType As Integer, ByVal FluidTypePct As Integer) As Double

        ' Powers of the absolute percent, built by repeated multiplication and shared by every
        ' polynomial below.
        Dim X, X1, X2, X3, X4, X5, X6 As Double
        ' Starts at 0. A nonzero in-range percent with a coilType other than TYPE_COOLING or
        ' TYPE_HEATING, or a factorType other than 1 or 2, therefore returns 0.
        Dim factor As Double


        ' Zero percent returns 1.0 for every coil and factor type, before any range or type check.
        If (FluidTypePct = 0) Then

            factor = 1.0
        Else

            ' Taking the magnitude lets one set of powers serve both signs; the sign is tested
            ' separately below.
            X = Math.Abs(FluidTypePct) 'the sign of the fluid type pct selects the fluid
            ' The range is inclusive, 10 to 50 in magnitude. Any other nonzero percent, such as 5,
            ' -5 or 55, goes to the Else branch and returns 0.
            If ((X >= 10) And (X <= 50)) Then

                X1 = X
                X2 = X * X
                X3 = X2 * X
                X4 = X3 * X
                X5 = X4 * X
                X6 = X5 * X
                ' X equals FluidTypePct only for a positive percent, so positive percents use this
                ' first set of polynomials and negative percents the second. GetFluidHeatCapGal
                ' likewise maps a positive percent to ETHYLENE.
                If (X = FluidTypePct) Then
                    Select Case coilType
                        Case TYPE_COOLING
                            Select Case factorType
                                Case TYPE_CAPACITY
                                    ' Example at +10: the terms are about 0.000197 - 0.003696 +
                                    ' 0.025504 - 0.076960 + 0.086485 - 0.086714 + 1.002330. They
                                    ' sum to 0.947, so cooling capacity is scaled down by roughly
                                    ' 5%.
                                    factor = 1.972809E-10 * X6 - 3.69646008E-08 * X5 + 2.5503970873E-06 * X4 - 7.69597571662E-05 * X3 + _
                                        0.0008648505792053 * X2 - 0.0086714029964696 * X1 + 1.00232985158038
                                Case TYPE_WPD
                                    factor = -1.712791E-10 * X6 + 2.82527919E-08 * X5 - 1.7834687489E-06 * X4 + 5.32190829574E-05 * X3 - _
                                        0.0007394533146226 * X2 + 0.0086220192561086 * X1 + 0.998403292079729
                            End Select
                        Case TYPE_HEATING
                            Select Case factorType

                                Case TYPE_CAPACITY
                                    factor = -1.111641E-10 * X6 + 1.7634022E-08 * X5 - 1.0420004044E-06 * X4 + 2.81532928028E-05 * X3 - _
                                        0.0003498330311231 * X2 + 0.0003894522815244 * X1 + 0.999824470857106

                                Case TYPE_WPD
                                    factor = -1.52355E-11 * X6 + 4.2721276E-09 * X5 - 3.856505568E-07 * X4 + 1.42868375406E-05 * X3 - _
                                        0.0001884081528942 * X2 + 0.0037402543007374 * X1 + 0.999901490846355
                            End Select
                    End Select
                Else
                    Select Case coilType

                        Case TYPE_COOLING
                            Select Case factorType
                                Case TYPE_CAPACITY
                                    factor = 3.974974E-10 * X6 - 7.38417834E-08 * X5 + 4.9830270777E-06 * X4 - 0.00014424055653 * X3 + _
                                        0.0015633809450719 * X2 - 0.0117476624279789 * X1 + 1.00144190683238
                                Case TYPE_WPD
                                    factor = 2.496078E-10 * X6 - 3.56935525E-08 * X5 + 1.8578279131E-06 * X4 - 4.2363871124E-05 * X3 + _
                                        0.0004022739996117 * X2 + 0.0077719488967887 * X1 + 0.999067568087185
                            End Select

                        Case TYPE_HEATING
                            Select Case factorType

                                Case TYPE_CAPACITY
                                    factor = -2.45499E-10 * X6 + 3.7562966E-08 * X5 - 2.0954215294E-06 * X4 + 5.15416553881E-05 * X3 - _
                                        0.000560886517178 * X2 + 0.001088750758754 * X1 + 0.999683855246644
                                Case TYPE_WPD
                                    factor = -2.552094E-10 * X6 + 4.56172185E-08 * X5 - 3.1995031007E-06 * X4 + 0.0001093679958117 * X3 - _
                                        0.0018028455458534 * X2 + 0.0182022683748073 * X1 + 1.0003602452058
                            End Select
                    End Select
                End If
            Else
                ' An out-of-range nonzero percent yields 0, which the cooling and heating
                ' functions multiply into their results.
                factor = 0.0
            End If
        End If
        Return factor

    End Function
#End Region

End Module
