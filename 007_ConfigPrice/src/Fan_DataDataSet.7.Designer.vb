Option Strict Off
Option Explicit On

Partial Public Class Fan_DataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class APDCoefficientsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsA1Null() As Boolean
            Return Me.IsNull(Me.tableAPDCoefficients.A1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetA1Null()
            Me(Me.tableAPDCoefficients.A1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsA2Null() As Boolean
            Return Me.IsNull(Me.tableAPDCoefficients.A2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetA2Null()
            Me(Me.tableAPDCoefficients.A2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class FaceAreasRow
        Inherits Global.System.Data.DataRow
        
        Private tableFaceAreas As FaceAreasDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFaceAreas = CType(Me.Table,FaceAreasDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableFaceAreas.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableFaceAreas.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UnitType() As String
            Get
                Try 
                    Return CType(Me(Me.tableFaceAreas.UnitTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitType' in table 'FaceAreas' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFaceAreas.UnitTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UnitSize() As Double
            Get
                Try 
                    Return CType(Me(Me.tableFaceAreas.UnitSizeColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitSize' in table 'FaceAreas' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFaceAreas.UnitSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableFaceAreas.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'FaceAreas' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFaceAreas.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FaceArea() As Double
            Get
                Try 
                    Return CType(Me(Me.tableFaceAreas.FaceAreaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FaceArea' in table 'FaceAreas' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFaceAreas.FaceAreaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsUnitTypeNull() As Boolean
            Return Me.IsNull(Me.tableFaceAreas.UnitTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetUnitTypeNull()
            Me(Me.tableFaceAreas.UnitTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsUnitSizeNull() As Boolean
            Return Me.IsNull(Me.tableFaceAreas.UnitSizeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetUnitSizeNull()
            Me(Me.tableFaceAreas.UnitSizeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableFaceAreas.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetTypeNull()
            Me(Me.tableFaceAreas.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFaceAreaNull() As Boolean
            Return Me.IsNull(Me.tableFaceAreas.FaceAreaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFaceAreaNull()
            Me(Me.tableFaceAreas.FaceAreaColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class Raw_BDFan_DataRow
        Inherits Global.System.Data.DataRow
        
        Private tableRaw_BDFan_Data As Raw_BDFan_DataDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableRaw_BDFan_Data = CType(Me.Table,Raw_BDFan_DataDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableRaw_BDFan_Data.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UnitType() As String
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.UnitTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitType' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.UnitTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UnitSize() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.UnitSizeColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitSize' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.UnitSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BlowerPN() As String
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BlowerPNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BlowerPN' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BlowerPNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BlowerModel() As String
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BlowerModelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BlowerModel' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BlowerModelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BlowerOpening() As String
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BlowerOpeningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BlowerOpening' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BlowerOpeningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Family() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.FamilyColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Family' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.FamilyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPx5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BHPx5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPx5' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BHPx5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPx4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BHPx4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPx4' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BHPx4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPx3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BHPx3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPx3' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BHPx3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPx2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BHPx2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPx2' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BHPx2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPx1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BHPx1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPx1' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BHPx1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPx0() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BHPx0Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPx0' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BHPx0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BaseRPM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.BaseRPMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BaseRPM' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.BaseRPMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPx5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.SPx5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SPx5' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.SPx5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPx4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.SPx4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SPx4' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.SPx4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPx3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.SPx3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SPx3' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.SPx3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPx2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.SPx2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SPx2' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.SPx2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPx1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.SPx1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SPx1' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.SPx1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPx0() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.SPx0Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SPx0' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.SPx0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MinRPM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.MinRPMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinRPM' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.MinRPMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MaxRPM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.MaxRPMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxRPM' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.MaxRPMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MinHP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.MinHPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinHP' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.MinHPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MaxHP() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.MaxHPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxHP' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.MaxHPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MinCFM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.MinCFMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinCFM' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.MinCFMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MaxCFM() As Double
            Get
                Try 
                    Return CType(Me(Me.tableRaw_BDFan_Data.MaxCFMColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxCFM' in table 'Raw BDFan Data' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRaw_BDFan_Data.MaxCFMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsUnitTypeNull() As Boolean
            Return Me.IsNull(Me.tableRaw_BDFan_Data.UnitTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetUnitTypeNull()
            Me(Me.tableRaw_BDFan_Data.UnitTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsUnitSizeNull() As Boolean
            Return Me.IsNull(Me.tableRaw_BDFan_Data.UnitSizeColumn)
        End Function
        
    End Class
    
End Class
