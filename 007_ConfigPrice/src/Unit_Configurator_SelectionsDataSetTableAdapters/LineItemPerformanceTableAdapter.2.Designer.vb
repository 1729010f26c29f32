Option Strict Off
Option Explicit On

Namespace Unit_Configurator_SelectionsDataSetTableAdapters
    
    Partial Public Class LineItemPerformanceTableAdapter
        Inherits Global.System.ComponentModel.Component

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Overloads Overridable Function Update(ByVal Configuration As String, ByVal FanSpeed As Global.System.Nullable(Of Integer), ByVal HeatType As Global.System.Nullable(Of Integer), ByVal HeatRows As Global.System.Nullable(Of Integer), ByVal HeatEDB As Global.System.Nullable(Of Double), ByVal HeatGPM As Global.System.Nullable(Of Double), ByVal HeatGlycol As Global.System.Nullable(Of Integer), ByVal HeatEWT As Global.System.Nullable(Of Double), ByVal HeatTLD As Global.System.Nullable(Of Double), ByVal HeatWPD As Global.System.Nullable(Of Double), ByVal HeatLWT As Global.System.Nullable(Of Double), ByVal HeatLDB As Global.System.Nullable(Of Double), ByVal SteamPressure As Global.System.Nullable(Of Double), ByVal HP As Global.System.Nullable(Of Double), ByVal MotorHP As String, ByVal RPM As Global.System.Nullable(Of Double), ByVal CoolType As Global.System.Nullable(Of Integer), ByVal CoolRows As Global.System.Nullable(Of Integer), ByVal CoolEDB As Global.System.Nullable(Of Double), ByVal CoolEWB As Global.System.Nullable(Of Double), ByVal CoolGPM As Global.System.Nullable(Of Double), ByVal CoolGlycol As Global.System.Nullable(Of Integer), ByVal CoolEWT As Global.System.Nullable(Of Double), ByVal CoolSLD As Global.System.Nullable(Of Double), ByVal CoolTLD As Global.System.Nullable(Of Double), ByVal CoolLWT As Global.System.Nullable(Of Double), ByVal CoolLWB As Global.System.Nullable(Of Double), ByVal CoolWPD As Global.System.Nullable(Of Double), ByVal CoolLDB As Global.System.Nullable(Of Double), ByVal CoolSCT As Global.System.Nullable(Of Double), ByVal CoolSAT As Global.System.Nullable(Of Double), ByVal VOLTAGE1 As Global.System.Nullable(Of Double), ByVal KW1 As Global.System.Nullable(Of Double), ByVal MCA1 As Global.System.Nullable(Of Double), ByVal Phase As Global.System.Nullable(Of Integer), ByVal Frequency As Global.System.Nullable(Of Integer), ByVal MotorFLA1 As Global.System.Nullable(Of Double), ByVal EHFLA1 As Global.System.Nullable(Of Double), ByVal VOLTAGE2 As Global.System.Nullable(Of Double), ByVal KW2 As Global.System.Nullable(Of Double), ByVal MotorFLA2 As Global.System.Nullable(Of Double), ByVal EHFLA2 As Global.System.Nullable(Of Double), ByVal MCA2 As Global.System.Nullable(Of Double), ByVal MOPD1 As Global.System.Nullable(Of Double), ByVal MOPD2 As Global.System.Nullable(Of Double), ByVal SortOrderID As Global.System.Nullable(Of Integer), ByVal CoolLDP As Global.System.Nullable(Of Double), ByVal Watts As Global.System.Nullable(Of Double), ByVal Original_PerfRecordID As Integer, ByVal Original_LineItemID As Integer, ByVal Original_Configuration As String, ByVal Original_FanSpeed As Global.System.Nullable(Of Integer), ByVal Original_HeatType As Global.System.Nullable(Of Integer), ByVal Original_HeatRows As Global.System.Nullable(Of Integer), ByVal Original_HeatEDB As Global.System.Nullable(Of Double), ByVal Original_HeatGPM As Global.System.Nullable(Of Double), ByVal Original_HeatGlycol As Global.System.Nullable(Of Integer), ByVal Original_HeatEWT As Global.System.Nullable(Of Double), ByVal Original_HeatTLD As Global.System.Nullable(Of Double), ByVal Original_HeatWPD As Global.System.Nullable(Of Double), ByVal Original_HeatLWT As Global.System.Nullable(Of Double), ByVal Original_HeatLDB As Global.System.Nullable(Of Double), ByVal Original_SteamPressure As Global.System.Nullable(Of Double), ByVal Original_HP As Global.System.Nullable(Of Double), ByVal Original_MotorHP As String, ByVal Original_RPM As Global.System.Nullable(Of Double), ByVal Original_CoolType As Global.System.Nullable(Of Integer), ByVal Original_CoolRows As Global.System.Nullable(Of Integer), ByVal Original_CoolEDB As Global.System.Nullable(Of Double), ByVal Original_CoolEWB As Global.System.Nullable(Of Double), ByVal Original_CoolGPM As Global.System.Nullable(Of Double), ByVal Original_CoolGlycol As Global.System.Nullable(Of Integer), ByVal Original_CoolEWT As Global.System.Nullable(Of Double), ByVal Original_CoolSLD As Global.System.Nullable(Of Double), ByVal Original_CoolTLD As Global.System.Nullable(Of Double), ByVal Original_CoolLWT As Global.System.Nullable(Of Double), ByVal Original_CoolLWB As Global.System.Nullable(Of Double), ByVal Original_CoolWPD As Global.System.Nullable(Of Double), ByVal Original_CoolLDB As Global.System.Nullable(Of Double), ByVal Original_CoolSCT As Global.System.Nullable(Of Double), ByVal Original_CoolSAT As Global.System.Nullable(Of Double), ByVal Original_VOLTAGE1 As Global.System.Nullable(Of Double), ByVal Original_KW1 As Global.System.Nullable(Of Double), ByVal Original_MCA1 As Global.System.Nullable(Of Double), ByVal Original_Phase As Global.System.Nullable(Of Integer), ByVal Original_Frequency As Global.System.Nullable(Of Integer), ByVal Original_MotorFLA1 As Global.System.Nullable(Of Double), ByVal Original_EHFLA1 As Global.System.Nullable(Of Double), ByVal Original_VOLTAGE2 As Global.System.Nullable(Of Double), ByVal Original_KW2 As Global.System.Nullable(Of Double), ByVal Original_MotorFLA2 As Global.System.Nullable(Of Double), ByVal Original_EHFLA2 As Global.System.Nullable(Of Double), ByVal Original_MCA2 As Global.System.Nullable(Of Double), ByVal Original_MOPD1 As Global.System.Nullable(Of Double), ByVal Original_MOPD2 As Global.System.Nullable(Of Double), ByVal Original_SortOrderID As Global.System.Nullable(Of Integer), ByVal Original_CoolLDP As Global.System.Nullable(Of Double), ByVal Original_Watts As Global.System.Nullable(Of Double)) As Integer
            Return Me.Update(Original_LineItemID, Configuration, FanSpeed, HeatType, HeatRows, HeatEDB, HeatGPM, HeatGlycol, HeatEWT, HeatTLD, HeatWPD, HeatLWT, HeatLDB, SteamPressure, HP, MotorHP, RPM, CoolType, CoolRows, CoolEDB, CoolEWB, CoolGPM, CoolGlycol, CoolEWT, CoolSLD, CoolTLD, CoolLWT, CoolLWB, CoolWPD, CoolLDB, CoolSCT, CoolSAT, VOLTAGE1, KW1, MCA1, Phase, Frequency, MotorFLA1, EHFLA1, VOLTAGE2, KW2, MotorFLA2, EHFLA2, MCA2, MOPD1, MOPD2, SortOrderID, CoolLDP, Watts, Original_PerfRecordID, Original_LineItemID, Original_Configuration, Original_FanSpeed, Original_HeatType, Original_HeatRows, Original_HeatEDB, Original_HeatGPM, Original_HeatGlycol, Original_HeatEWT, Original_HeatTLD, Original_HeatWPD, Original_HeatLWT, Original_HeatLDB, Original_SteamPressure, Original_HP, Original_MotorHP, Original_RPM, Original_CoolType, Original_CoolRows, Original_CoolEDB, Original_CoolEWB, Original_CoolGPM, Original_CoolGlycol, Original_CoolEWT, Original_CoolSLD, Original_CoolTLD, Original_CoolLWT, Original_CoolLWB, Original_CoolWPD, Original_CoolLDB, Original_CoolSCT, Original_CoolSAT, Original_VOLTAGE1, Original_KW1, Original_MCA1, Original_Phase, Original_Frequency, Original_MotorFLA1, Original_EHFLA1, Original_VOLTAGE2, Original_KW2, Original_MotorFLA2, Original_EHFLA2, Original_MCA2, Original_MOPD1, Original_MOPD2, Original_SortOrderID, Original_CoolLDP, Original_Watts)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Overloads Overridable Function DeleteALLQuery() As Integer
            Dim command As Global.System.Data.OleDb.OleDbCommand = Me.CommandCollection(1)
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open()
            End If
            Dim returnValue As Integer
            Try
                returnValue = command.ExecuteNonQuery
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close()
                End If
            End Try
            Return returnValue
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"), _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Overloads Overridable Function DeleteQuerybyLineItemID(ByVal LineItemID As Integer) As Integer
            Dim command As Global.System.Data.OleDb.OleDbCommand = Me.CommandCollection(2)
            command.Parameters(0).Value = CType(LineItemID, Integer)
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open) _
                        <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open()
            End If
            Dim returnValue As Integer
            Try
                returnValue = command.ExecuteNonQuery
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close()
                End If
            End Try
            Return returnValue
        End Function
    End Class

End Namespace
