Partial Public Class Unit_ConfiguratorDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class BlowerTableRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPF() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPFColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPF' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMG() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMGColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMG' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMGColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPG() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPGColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPG' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPGColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMH() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMHColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMH' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPH() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPHColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPH' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMJ() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMJColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMJ' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMJColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPJ() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPJColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPJ' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPJColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMK() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMKColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMK' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMKColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPK() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPKColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPK' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPKColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPML() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMLColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPML' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPL() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPLColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPL' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMM() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMMColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMM' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPM() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPMColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPM' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMN() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMNColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMN' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPN() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPNColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPN' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMP() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMPColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMP' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPP() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPPColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPP' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMQ() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMQColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMQ' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMQColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPQ() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPQColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPQ' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPQColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMR() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMRColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMR' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPR() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPRColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPR' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMS() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMSColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMS' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPS() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPSColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPS' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMT() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMTColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMT' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPT() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPTColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPT' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMU() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMUColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMU' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPU() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPUColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPU' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMV() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMVColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMV' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPV() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPVColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPV' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RPMW() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.RPMWColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RPMW' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.RPMWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BHPW() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBlowerTable.BHPWColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BHPW' in table 'BlowerTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlowerTable.BHPWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsProductNull() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.ProductColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetProductNull()
            Me(Me.tableBlowerTable.ProductColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBit1Null() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.Bit1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBit1Null()
            Me(Me.tableBlowerTable.Bit1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCFMNumberNull() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.CFMNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCFMNumberNull()
            Me(Me.tableBlowerTable.CFMNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCFMNull() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.CFMColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCFMNull()
            Me(Me.tableBlowerTable.CFMColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBHP0Null() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.BHP0Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBHP0Null()
            Me(Me.tableBlowerTable.BHP0Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsRPM0Null() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.RPM0Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetRPM0Null()
            Me(Me.tableBlowerTable.RPM0Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsRPM1Null() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.RPM1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetRPM1Null()
            Me(Me.tableBlowerTable.RPM1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBHP1Null() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.BHP1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBHP1Null()
            Me(Me.tableBlowerTable.BHP1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsRPM2Null() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.RPM2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetRPM2Null()
            Me(Me.tableBlowerTable.RPM2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBHP2Null() As Boolean
            Return Me.IsNull(Me.tableBlowerTable.BHP2Column)
        End Function
        
    End Class
    
End Class
