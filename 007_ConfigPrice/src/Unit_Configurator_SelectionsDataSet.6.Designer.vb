Option Strict Off
Option Explicit On

Partial Public Class Unit_Configurator_SelectionsDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class LineItemsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsQSExclusionsNull() As Boolean
            Return Me.IsNull(Me.tableLineItems.QSExclusionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetQSExclusionsNull()
            Me(Me.tableLineItems.QSExclusionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSortOrderIDNull() As Boolean
            Return Me.IsNull(Me.tableLineItems.SortOrderIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSortOrderIDNull()
            Me(Me.tableLineItems.SortOrderIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetLineItemDetailsRows() As LineItemDetailsRow()
            If (Me.Table.ChildRelations("LineItemsLineItemDetails") Is Nothing) Then
                Return New LineItemDetailsRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("LineItemsLineItemDetails")),LineItemDetailsRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetLineItemPerformanceRows() As LineItemPerformanceRow()
            If (Me.Table.ChildRelations("LineItemsLineItemPerformance") Is Nothing) Then
                Return New LineItemPerformanceRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("LineItemsLineItemPerformance")),LineItemPerformanceRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class LineItemPerformanceRow
        Inherits Global.System.Data.DataRow
        
        Private tableLineItemPerformance As LineItemPerformanceDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableLineItemPerformance = CType(Me.Table,LineItemPerformanceDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PerfRecordID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.PerfRecordIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PerfRecordID' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.PerfRecordIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property LineItemID() As Integer
            Get
                Return CType(Me(Me.tableLineItemPerformance.LineItemIDColumn),Integer)
            End Get
            Set
                Me(Me.tableLineItemPerformance.LineItemIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Configuration() As String
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.ConfigurationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Configuration' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.ConfigurationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FanSpeed() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.FanSpeedColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FanSpeed' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.FanSpeedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatType() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatTypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatType' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatRows() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatRowsColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatRows' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatRowsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatEDB() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatEDBColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatEDB' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatEDBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatGPM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatGPMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatGPM' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatGPMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatGlycol() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatGlycolColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatGlycol' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatGlycolColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatEWT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatEWTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatEWT' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatEWTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatTLD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatTLDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatTLD' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatTLDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatWPD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatWPDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatWPD' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatWPDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatLWT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatLWTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatLWT' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatLWTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HeatLDB() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HeatLDBColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatLDB' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HeatLDBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SteamPressure() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.SteamPressureColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SteamPressure' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.SteamPressureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.HPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HP' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.HPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.RPMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.RPMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolType() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolTypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolType' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolRows() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolRowsColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolRows' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolRowsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolEDB() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolEDBColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolEDB' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolEDBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolEWB() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolEWBColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolEWB' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolEWBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolGPM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolGPMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolGPM' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolGPMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolGlycol() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolGlycolColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolGlycol' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolGlycolColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolEWT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolEWTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolEWT' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolEWTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolSLD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolSLDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolSLD' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolSLDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolTLD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolTLDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolTLD' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolTLDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolLWT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolLWTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolLWT' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolLWTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolLWB() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolLWBColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolLWB' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolLWBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolWPD() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolWPDColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolWPD' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolWPDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolLDB() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolLDBColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolLDB' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolLDBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolSCT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolSCTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolSCT' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolSCTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CoolSAT() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.CoolSATColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolSAT' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.CoolSATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VOLTAGE1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.VOLTAGE1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VOLTAGE1' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.VOLTAGE1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KW1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLineItemPerformance.KW1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KW1' in table 'LineItemPerformance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLineItemPerformance.KW1Column) = value
            End Set
        End Property
        
    End Class
    
End Class
