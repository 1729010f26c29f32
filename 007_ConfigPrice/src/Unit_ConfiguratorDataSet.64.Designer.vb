Option Strict Off
Option Explicit On

Partial Public Class Unit_ConfiguratorDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Bill_of_MaterialRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPart_NumberNull()
            Me(Me.tableBill_of_Material.Part_NumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableBill_of_Material.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableBill_of_Material.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsItemNoNull() As Boolean
            Return Me.IsNull(Me.tableBill_of_Material.ItemNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetItemNoNull()
            Me(Me.tableBill_of_Material.ItemNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsLaborNull() As Boolean
            Return Me.IsNull(Me.tableBill_of_Material.LaborColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetLaborNull()
            Me(Me.tableBill_of_Material.LaborColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class BlowerTableRow
        Inherits Global.System.Data.DataRow
        
        Private tableBlowerTable As BlowerTableDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableBlowerTable = CType(Me.Table,BlowerTableDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Product() As String
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.ProductColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Product' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.ProductColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bit1() As String
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.Bit1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bit1' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.Bit1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CFMNumber() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.CFMNumberColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CFMNumber' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.CFMNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CFM() As String
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.CFMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CFM' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.CFMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP0() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP0Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP0' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM0() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM0Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM0' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM1() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM1Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM1' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP1() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP1Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP1' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM2() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM2Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM2' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP2() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP2Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP2' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM3() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM3Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM3' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP3() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP3Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP3' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM4() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM4Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM4' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP4() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP4Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP4' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM5() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM5Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM5' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP5() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP5Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP5' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM6() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM6Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM6' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP6() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP6Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP6' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM7() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM7Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM7' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP7() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP7Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP7' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM8() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM8Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM8' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP8() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP8Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP8' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPM9() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPM9Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPM9' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPM9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHP9() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHP9Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHP9' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHP9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMA() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMAColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMA' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPA() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPAColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPA' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMB() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMBColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMB' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPB() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPBColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPB' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMC() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMCColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMC' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPC() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPCColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPC' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMD() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMDColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMD' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPD() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPDColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPD' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPME() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMEColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPME' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPE() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPEColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPE' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMF() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMFColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMF' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMFColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
