Option Strict Off
Option Explicit On

Namespace Unit_Configurator_SelectionsDataSetTableAdapters
    
    Partial Public Class LineItemPerformanceTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert( _
                    ByVal LineItemID As Integer,  _
                    ByVal Configuration As String,  _
                    ByVal FanSpeed As Global.System.Nullable(Of Integer),  _
                    ByVal HeatType As Global.System.Nullable(Of Integer),  _
                    ByVal HeatRows As Global.System.Nullable(Of Integer),  _
                    ByVal HeatEDB As Global.System.Nullable(Of Double),  _
                    ByVal HeatGPM As Global.System.Nullable(Of Double),  _
                    ByVal HeatGlycol As Global.System.Nullable(Of Integer),  _
                    ByVal HeatEWT As Global.System.Nullable(Of Double),  _
                    ByVal HeatTLD As Global.System.Nullable(Of Double),  _
                    ByVal HeatWPD As Global.System.Nullable(Of Double),  _
                    ByVal HeatLWT As Global.System.Nullable(Of Double),  _
                    ByVal HeatLDB As Global.System.Nullable(Of Double),  _
                    ByVal SteamPressure As Global.System.Nullable(Of Double),  _
                    ByVal HP As Global.System.Nullable(Of Double),  _
                    ByVal MotorHP As String,  _
                    ByVal RPM As Global.System.Nullable(Of Double),  _
                    ByVal CoolType As Global.System.Nullable(Of Integer),  _
                    ByVal CoolRows As Global.System.Nullable(Of Integer),  _
                    ByVal CoolEDB As Global.System.Nullable(Of Double),  _
                    ByVal CoolEWB As Global.System.Nullable(Of Double),  _
                    ByVal CoolGPM As Global.System.Nullable(Of Double),  _
                    ByVal CoolGlycol As Global.System.Nullable(Of Integer),  _
                    ByVal CoolEWT As Global.System.Nullable(Of Double),  _
                    ByVal CoolSLD As Global.System.Nullable(Of Double),  _
                    ByVal CoolTLD As Global.System.Nullable(Of Double),  _
                    ByVal CoolLWT As Global.System.Nullable(Of Double),  _
                    ByVal CoolLWB As Global.System.Nullable(Of Double),  _
                    ByVal CoolWPD As Global.System.Nullable(Of Double),  _
                    ByVal CoolLDB As Global.System.Nullable(Of Double),  _
                    ByVal CoolSCT As Global.System.Nullable(Of Double),  _
                    ByVal CoolSAT As Global.System.Nullable(Of Double),  _
                    ByVal VOLTAGE1 As Global.System.Nullable(Of Double),  _
                    ByVal KW1 As Global.System.Nullable(Of Double),  _
                    ByVal MCA1 As Global.System.Nullable(Of Double),  _
                    ByVal Phase As Global.System.Nullable(Of Integer),  _
                    ByVal Frequency As Global.System.Nullable(Of Integer),  _
                    ByVal MotorFLA1 As Global.System.Nullable(Of Double),  _
                    ByVal EHFLA1 As Global.System.Nullable(Of Double),  _
                    ByVal VOLTAGE2 As Global.System.Nullable(Of Double),  _
                    ByVal KW2 As Global.System.Nullable(Of Double),  _
                    ByVal MotorFLA2 As Global.System.Nullable(Of Double),  _
                    ByVal EHFLA2 As Global.System.Nullable(Of Double),  _
                    ByVal MCA2 As Global.System.Nullable(Of Double),  _
                    ByVal MOPD1 As Global.System.Nullable(Of Double),  _
                    ByVal MOPD2 As Global.System.Nullable(Of Double),  _
                    ByVal SortOrderID As Global.System.Nullable(Of Integer),  _
                    ByVal CoolLDP As Global.System.Nullable(Of Double),  _
                    ByVal Watts As Global.System.Nullable(Of Double)) As Integer
            Me.Adapter.InsertCommand.Parameters(0).Value = CType(LineItemID,Integer)
            If (Configuration Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(Configuration,String)
            End If
            If (FanSpeed.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(FanSpeed.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            End If
            If (HeatType.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(HeatType.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            End If
            If (HeatRows.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(HeatRows.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            End If
            If (HeatEDB.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(HeatEDB.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            End If
            If (HeatGPM.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(HeatGPM.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            End If
            If (HeatGlycol.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(HeatGlycol.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            End If
            If (HeatEWT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(HeatEWT.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            End If
            If (HeatTLD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(HeatTLD.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            End If
            If (HeatWPD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(HeatWPD.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            End If
            If (HeatLWT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(HeatLWT.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            End If
            If (HeatLDB.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(HeatLDB.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            End If
            If (SteamPressure.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(SteamPressure.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            End If
            If (HP.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(HP.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            End If
            If (MotorHP Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(MotorHP,String)
            End If
            If (RPM.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(RPM.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            End If
            If (CoolType.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(CoolType.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            End If
            If (CoolRows.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(CoolRows.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            End If
            If (CoolEDB.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(CoolEDB.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            End If
            If (CoolEWB.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(CoolEWB.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            End If
            If (CoolGPM.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(CoolGPM.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            End If
            If (CoolGlycol.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(CoolGlycol.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            End If
            If (CoolEWT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(CoolEWT.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            End If
            If (CoolSLD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(CoolSLD.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            End If
            If (CoolTLD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(CoolTLD.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            End If
            If (CoolLWT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(CoolLWT.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            End If
            If (CoolLWB.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(CoolLWB.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            End If
            If (CoolWPD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(CoolWPD.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            End If
            If (CoolLDB.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(CoolLDB.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            End If
            If (CoolSCT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(CoolSCT.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            End If
            If (CoolSAT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(CoolSAT.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            End If
            If (VOLTAGE1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(VOLTAGE1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            End If
            If (KW1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(KW1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            End If
            If (MCA1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(MCA1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            End If
            If (Phase.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(Phase.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            End If
            If (Frequency.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(Frequency.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            End If
            If (MotorFLA1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(MotorFLA1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            End If
            If (EHFLA1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(EHFLA1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            End If
            If (VOLTAGE2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(VOLTAGE2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            End If
            If (KW2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(KW2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            End If
            If (MotorFLA2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(MotorFLA2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            End If
            If (EHFLA2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(EHFLA2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            End If
            If (MCA2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(MCA2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            End If
            If (MOPD1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(MOPD1.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            End If
            If (MOPD2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(MOPD2.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            End If
            If (SortOrderID.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(SortOrderID.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            End If
            If (CoolLDP.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(CoolLDP.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            End If
            If (Watts.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(Watts.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
    End Class
    
End Namespace
