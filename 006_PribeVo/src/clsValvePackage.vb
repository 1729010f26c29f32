' Computes the water pressure drop through a valve package from flow, specific gravity and a flow
' coefficient looked up by code string. Setting EWT or PCT recomputes SG from the current values
' of both, so the order they are set in does not change the final SG. Changing the code string
' only flags a lookup. The database is then opened, read and closed the next time WPD is read, and
' the Cv found is kept for later reads.
Option Strict Off
Option Explicit On


<ComClass()> Public Class clsValvePackage

    Dim mblnDataBaseOpened As Boolean
    Dim mdblCv As Double = 0
    Dim mdblSG As Double = 0
    Dim mdblGPM As Double = 0
    Dim mdblWPD As Double = 0
    Dim mdblPCT As Double = 0
    Dim mstrCodeString As String = ""
    Dim mblnNeedData As Boolean = True 'If TRUE then database needs to be searched.
    Dim mdblEWT As Double = 0

    Public Property GPM() As Double
        Get
            GPM = mdblGPM
        End Get
        Set(ByVal Value As Double)
            mdblGPM = Value
        End Set
    End Property

    Public ReadOnly Property WPD() As Double
        Get
            ' The lookup runs only when the code changed or an earlier attempt could not open the
            ' database. A failed attempt stores a Cv of 0 and leaves the flag set, so WPD returns
            ' 0 and the next read retries.
            If mblnNeedData Then
                mdblCv = LookupCv(mstrCodeString)
            End If

            If mdblCv <> 0 Then
                ' Example: 10 GPM, SG 1.0 and Cv 5 give (10/5)^2*1*2.31 = 9.24.
                mdblWPD = ((mdblGPM / mdblCv) ^ 2) * mdblSG * 2.31
            Else
                mdblWPD = 0
            End If

            WPD = mdblWPD
        End Get
    End Property

    Public Property PCT() As Double
        Get
            PCT = mdblPCT
        End Get
        Set(ByVal Value As Double)
            mdblPCT = Value
            ' Density at this temperature is divided by the density at 0 PCT. Until EWT or PCT is
            ' first set, SG stays 0, so WPD works out to 0.
            mdblSG = FluidDensity(mdblEWT, mdblPCT) / FluidDensity(mdblEWT, 0)
        End Set
    End Property


    Public Property VPCodeString() As String
        Get
            VPCodeString = mstrCodeString
        End Get
        Set(ByVal Value As String)
            ' The raw value is compared with the stored trimmed, upper-case text, so a padded or
            ' lower-case copy of the same code still forces a new lookup.
            If Value <> mstrCodeString Then
                mstrCodeString = Trim(UCase(Value))
                mblnNeedData = True
            End If
        End Set
    End Property

    Public Property EWT() As Double
        Get
            EWT = mdblEWT
        End Get
        Set(ByVal Value As Double)
            mdblEWT = Value
            mdblSG = FluidDensity(mdblEWT, mdblPCT) / FluidDensity(mdblEWT, 0)
        End Set
    End Property

    Public ReadOnly Property Cv() As Double
        Get
            Cv = mdblCv
        End Get
    End Property

    Public ReadOnly Property SG() As Double
        Get
            SG = mdblSG
        End Get
    End Property

    Private Function LookupCv(ByVal codeString As String) As Double

        LookupCv = 0
        If mblnNeedData = True Then

            mblnDataBaseOpened = LoadDatabase()
            If mblnDataBaseOpened = True Then
                LookupCv = GetCvData(codeString)
                mblnNeedData = False
            End If

            mblnDataBaseOpened = UnloadDatabase()

        End If

    End Function
End Class
