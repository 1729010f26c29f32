''' <summary>
''' Holds a unit's electrical ratings, with unit-wide figures and separate figures for circuits 1
''' and 2, and converts them to and from one backtick-delimited string. The indexed properties send
''' index 2 to the circuit-2 field and every other index to circuit 1. Reading Parameters builds the
''' string from the fields. Writing Parameters stores the string and parses it back into the fields;
''' any field not named in it keeps its value. The constructor calls Clear, so a new instance starts
''' with every field at zero.
''' </summary>
Public Class clsVoltage
    'local variable(s) to hold property value(s)
    Private mdblVoltage As Double 'Electrical characteristics
    Private mdblUnitMCA As Double
    Private mdblUnitMOPD As Double
    Private mNumCircuits As Long
    Private mdblElecHeatFLA As Double
    Private mdblEHCapacity As Double
    Private mdblMFLA As Double
    Private mdblEHFLA1 As Double
    Private mdblUFLA1 As Double
    Private mdblMCA1 As Double
    Private mdblMOPD1 As Double
    Private mdblEHFLA2 As Double
    Private mdblUFLA2 As Double
    Private mdblMCA2 As Double
    Private mdblMOPD2 As Double
    Private mdblKW As Double
    Private mvarParameters As String
    ''' <summary>
    ''' Separates each name from its value, and each pair from the next, in the Parameters string.
    ''' </summary>
    Private StrQQ As String = "`"

    Public Property KW() As Double
        Get
            KW = mdblKW
        End Get
        Set(ByVal Value As Double)
            mdblKW = Value
        End Set
    End Property


    Public Property Voltage() As Double
        Get
            Voltage = mdblVoltage
        End Get
        Set(ByVal Value As Double)
            mdblVoltage = Value
        End Set
    End Property

    ''' <summary>
    ''' Shares mdblMFLA with MFLA, so writing either one changes both.
    ''' </summary>
    Public Property MotorFLA() As Double
        Get
            MotorFLA = mdblMFLA
        End Get
        Set(ByVal Value As Double)
            mdblMFLA = Value
        End Set
    End Property

    Public Property ElecHeatFLA() As Double
        Get
            ElecHeatFLA = mdblElecHeatFLA
        End Get
        Set(ByVal Value As Double)
            mdblElecHeatFLA = Value
        End Set
    End Property

    Public Property UnitMCA() As Double
        Get
            UnitMCA = mdblUnitMCA
        End Get
        Set(ByVal Value As Double)
            mdblUnitMCA = Value
        End Set
    End Property

    Public Property UnitMOPD() As Double
        Get
            UnitMOPD = mdblUnitMOPD
        End Get
        Set(ByVal Value As Double)
            mdblUnitMOPD = Value
        End Set
    End Property

    Public Property EHCapacity() As Double
        Get
            EHCapacity = mdblEHCapacity
        End Get
        Set(ByVal Value As Double)
            mdblEHCapacity = Value
        End Set
    End Property

    Public Property MFLA() As Double
        Get
            MFLA = mdblMFLA
        End Get
        Set(ByVal Value As Double)
            mdblMFLA = Value
        End Set
    End Property

    ''' <summary>
    ''' Any index except 2, including 0 or 3, reads and writes circuit 1.
    ''' </summary>
    Public Property EHFLA(Optional ByVal icir As Long = 1) As Double
        Get
            If icir <> 2 Then
                EHFLA = mdblEHFLA1
            Else
                EHFLA = mdblEHFLA2
            End If
        End Get
        Set(ByVal Value As Double)
            If icir <> 2 Then
                mdblEHFLA1 = Value
            Else
                mdblEHFLA2 = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0 where the other indexed properties default to 1; both values map to circuit 1.
    ''' </summary>
    Public Property UFLA(Optional ByVal icir As Long = 0) As Double
        Get
            If icir <> 2 Then
                UFLA = mdblUFLA1
            Else
                UFLA = mdblUFLA2
            End If
        End Get
        Set(ByVal Value As Double)
            If icir <> 2 Then
                mdblUFLA1 = Value
            Else
                mdblUFLA2 = Value
            End If
        End Set
    End Property

    Public Property MCA(Optional ByVal icir As Long = 1) As Double
        Get
            If icir <> 2 Then
                MCA = mdblMCA1
            Else
                MCA = mdblMCA2
            End If
        End Get
        'This is the mins circuit ampacity for one compressor

        Set(ByVal Value As Double)
            If icir <> 2 Then
                mdblMCA1 = Value
            Else
                mdblMCA2 = Value
            End If
        End Set
    End Property
    Public Property MOPD(Optional ByVal icir As Long = 1) As Double
        Get
            If icir <> 2 Then
                MOPD = mdblMOPD1
            Else
                MOPD = mdblMOPD2
            End If
        End Get
        Set(ByVal Value As Double)
            If icir <> 2 Then
                mdblMOPD1 = Value
            Else
                mdblMOPD2 = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Resets every field, including mNumCircuits. That field has no property and is otherwise set
    ''' only through Parameters.
    ''' </summary>
    Public Sub Clear()
        Voltage = 0.0#
        mNumCircuits = 0
        KW = 0.0#
        ElecHeatFLA = 0.0#
        UnitMCA = 0.0#
        UnitMOPD = 0.0#
        EHCapacity = 0.0#
        MFLA = 0.0#
        EHFLA(1) = 0.0#
        UFLA(1) = 0.0#
        MCA(1) = 0.0#
        MOPD(1) = 0.0#
        EHFLA(2) = 0.0#
        UFLA(2) = 0.0#
        MCA(2) = 0.0#
        MOPD(2) = 0.0#
    End Sub

    Public Sub New()
        Clear()
    End Sub

    ''' <summary>
    ''' Reading always rebuilds the string from the current fields. Text assigned earlier is
    ''' therefore not returned as it was written, and any unknown names in it are dropped.
    ''' </summary>
    Public Property Parameters() As String

        Get
            ParametersGetFromClass()
            Parameters = mvarParameters
        End Get
        Set(ByVal value As String)
            mvarParameters = value
            ParametersSetForClass()

        End Set


    End Property

    ''' <summary>
    ''' Writes the fields in a fixed order, though the parser accepts pairs in any order.
    ''' </summary>
    Private Sub ParametersGetFromClass()

        Dim lcSTR As String

        ' This header pair matches no Case in the parser, so it is skipped when read back.
        lcSTR = "ParamName" & StrQQ & "ParamValue"

        ' Str puts a leading space before non-negative numbers and always uses a period as the
        ' decimal point. Val skips that space on the parse side, so values come back unchanged in
        ' any locale. Example: 2.5 is written as "mdblVoltage` 2.5".
        lcSTR = lcSTR & StrQQ & "mdblVoltage" & StrQQ & Str(mdblVoltage)
        lcSTR = lcSTR & StrQQ & "mdblElecHeatFLA" & StrQQ & Str(mdblElecHeatFLA)
        lcSTR = lcSTR & StrQQ & "mdblUnitMCA" & StrQQ & Str(mdblUnitMCA)
        lcSTR = lcSTR & StrQQ & "mdblUnitMOPD" & StrQQ & Str(mdblUnitMOPD)
        lcSTR = lcSTR & StrQQ & "mNumCircuits" & StrQQ & Str(mNumCircuits)
        lcSTR = lcSTR & StrQQ & "mdblEHCapacity" & StrQQ & Str(mdblEHCapacity)
        lcSTR = lcSTR & StrQQ & "mdblMFLA" & StrQQ & Str(mdblMFLA)

        lcSTR = lcSTR & StrQQ & "mdblEHFLA1" & StrQQ & Str(mdblEHFLA1)
        lcSTR = lcSTR & StrQQ & "mdblUFLA1" & StrQQ & Str(mdblUFLA1)
        lcSTR = lcSTR & StrQQ & "mdblMCA1" & StrQQ & Str(mdblMCA1)
        lcSTR = lcSTR & StrQQ & "mdblMOPD1" & StrQQ & Str(mdblMOPD1)
        lcSTR = lcSTR & StrQQ & "mdblEHFLA2" & StrQQ & Str(mdblEHFLA2)
        lcSTR = lcSTR & StrQQ & "mdblUFLA2" & StrQQ & Str(mdblUFLA2)
        lcSTR = lcSTR & StrQQ & "mdblMCA2" & StrQQ & Str(mdblMCA2)
        lcSTR = lcSTR & StrQQ & "mdblMOPD2" & StrQQ & Str(mdblMOPD2)
        lcSTR = lcSTR & StrQQ & "mdblKW" & StrQQ & Str(mdblKW)

        mvarParameters = lcSTR

    End Sub

    Private Sub ParametersSetForClass()

        Dim lcSTR As String = mvarParameters
        Dim lcPar As String
        Dim lcVal As String

        ' Each pass consumes one name/value pair. The loop ends once Mid starts past the end of
        ' the text and returns an empty string.
        Do While Len(lcSTR) > 0

            lcPar = GetStrPart(lcSTR, 1, StrQQ)
            lcVal = GetStrPart(lcSTR, 2, StrQQ)

            ' Skips the name, the value and two separators. Example: in "mdblKW` 5`mdblMCA1..."
            ' the name has 6 characters and the value 2, so parsing resumes at position 6+2+3 =
            ' 11, the start of mdblMCA1.
            lcSTR = Mid(lcSTR, Len(lcPar) + Len(lcVal) + 3)

            ' Names must match exactly, but pairs may come in any order. A non-numeric value makes
            ' CLng throw.
            Select Case lcPar

                Case "mdblVoltage"

                    ' Val reads the leading number and gives 0 for text that does not start with
                    ' one. A bad value in these fields sets them to 0 instead of failing.
                    mdblVoltage = Val(lcVal)

                Case "mdblElecHeatFLA"

                    mdblElecHeatFLA = Val(lcVal)

                Case "mdblUnitMCA"

                    mdblUnitMCA = Val(lcVal)

                Case "mdblUnitMOPD"

                    mdblUnitMOPD = Val(lcVal)

                Case "mNumCircuits"

                    mNumCircuits = CLng(lcVal)

                Case "mdblEHCapacity"

                    mdblEHCapacity = Val(lcVal)

                Case "mdblMFLA"

                    mdblMFLA = Val(lcVal)

                Case "mdblEHFLA1"

                    mdblEHFLA1 = Val(lcVal)

                Case "mdblUFLA1"

                    mdblUFLA1 = Val(lcVal)

                Case "mdblMCA1"

                    mdblMCA1 = Val(lcVal)

                Case "mdblMOPD1"

                    mdblMOPD1 = Val(lcVal)

                Case "mdblEHFLA2"

                    mdblEHFLA2 = Val(lcVal)

                Case "mdblUFLA2"

                    mdblUFLA2 = Val(lcVal)

                Case "mdblMCA2"

                    mdblMCA2 = Val(lcVal)

                Case "mdblMOPD2"

                    mdblMOPD2 = Val(lcVal)

                Case "mdblKW"

                    mdblKW = Val(lcVal)

            End Select
        Loop
    End Sub

End Class
