Namespace Unit_ConfiguratorDataSetTableAdapters
    
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.ComponentModel.ToolboxItem(true),  _
     System.ComponentModel.DataObjectAttribute(true),  _
     System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
        ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
     System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Class BlowerTableTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        Private WithEvents _adapter As Global.System.Data.OleDb.OleDbDataAdapter
        
        Private _connection As Global.System.Data.OleDb.OleDbConnection
        
        Private _commandCollection() As Global.System.Data.OleDb.OleDbCommand
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private ReadOnly Property Adapter() As Global.System.Data.OleDb.OleDbDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Property Connection() As Global.System.Data.OleDb.OleDbConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
                    Me.Adapter.InsertCommand.Connection = value
                End If
                If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
                    Me.Adapter.DeleteCommand.Connection = value
                End If
                If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
                    Me.Adapter.UpdateCommand.Connection = value
                End If
                Dim i As Integer = 0
                Do While (i < Me.CommandCollection.Length)
                    If (Not (Me.CommandCollection(i)) Is Nothing) Then
                        CType(Me.CommandCollection(i),Global.System.Data.OleDb.OleDbCommand).Connection = value
                    End If
                    i = (i + 1)
                Loop
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected ReadOnly Property CommandCollection() As Global.System.Data.OleDb.OleDbCommand()
            Get
                If (Me._commandCollection Is Nothing) Then
                    Me.InitCommandCollection
                End If
                Return Me._commandCollection
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitAdapter()
            Me._adapter = New Global.System.Data.OleDb.OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "BlowerTable"
            tableMapping.ColumnMappings.Add("Product", "Product")
            tableMapping.ColumnMappings.Add("Bit1", "Bit1")
            tableMapping.ColumnMappings.Add("CFMNumber", "CFMNumber")
            tableMapping.ColumnMappings.Add("CFM", "CFM")
            tableMapping.ColumnMappings.Add("BHP0", "BHP0")
            tableMapping.ColumnMappings.Add("RPM0", "RPM0")
            tableMapping.ColumnMappings.Add("RPM1", "RPM1")
            tableMapping.ColumnMappings.Add("BHP1", "BHP1")
            tableMapping.ColumnMappings.Add("RPM2", "RPM2")
            tableMapping.ColumnMappings.Add("BHP2", "BHP2")
            tableMapping.ColumnMappings.Add("RPM3", "RPM3")
            tableMapping.ColumnMappings.Add("BHP3", "BHP3")
            tableMapping.ColumnMappings.Add("RPM4", "RPM4")
            tableMapping.ColumnMappings.Add("BHP4", "BHP4")
            tableMapping.ColumnMappings.Add("RPM5", "RPM5")
            tableMapping.ColumnMappings.Add("BHP5", "BHP5")
            tableMapping.ColumnMappings.Add("RPM6", "RPM6")
            tableMapping.ColumnMappings.Add("BHP6", "BHP6")
            tableMapping.ColumnMappings.Add("RPM7", "RPM7")
            tableMapping.ColumnMappings.Add("BHP7", "BHP7")
            tableMapping.ColumnMappings.Add("RPM8", "RPM8")
            tableMapping.ColumnMappings.Add("BHP8", "BHP8")
            tableMapping.ColumnMappings.Add("RPM9", "RPM9")
            tableMapping.ColumnMappings.Add("BHP9", "BHP9")
            tableMapping.ColumnMappings.Add("RPMA", "RPMA")
            tableMapping.ColumnMappings.Add("BHPA", "BHPA")
            tableMapping.ColumnMappings.Add("RPMB", "RPMB")
            tableMapping.ColumnMappings.Add("BHPB", "BHPB")
            tableMapping.ColumnMappings.Add("RPMC", "RPMC")
            tableMapping.ColumnMappings.Add("BHPC", "BHPC")
            tableMapping.ColumnMappings.Add("RPMD", "RPMD")
            tableMapping.ColumnMappings.Add("BHPD", "BHPD")
            tableMapping.ColumnMappings.Add("RPME", "RPME")
            tableMapping.ColumnMappings.Add("BHPE", "BHPE")
            tableMapping.ColumnMappings.Add("RPMF", "RPMF")
            tableMapping.ColumnMappings.Add("BHPF", "BHPF")
            tableMapping.ColumnMappings.Add("RPMG", "RPMG")
            tableMapping.ColumnMappings.Add("BHPG", "BHPG")
            tableMapping.ColumnMappings.Add("RPMH", "RPMH")
            tableMapping.ColumnMappings.Add("BHPH", "BHPH")
            tableMapping.ColumnMappings.Add("RPMJ", "RPMJ")
            tableMapping.ColumnMappings.Add("BHPJ", "BHPJ")
            tableMapping.ColumnMappings.Add("RPMK", "RPMK")
            tableMapping.ColumnMappings.Add("BHPK", "BHPK")
            tableMapping.ColumnMappings.Add("RPML", "RPML")
            tableMapping.ColumnMappings.Add("BHPL", "BHPL")
            tableMapping.ColumnMappings.Add("RPMM", "RPMM")
            tableMapping.ColumnMappings.Add("BHPM", "BHPM")
            tableMapping.ColumnMappings.Add("RPMN", "RPMN")
            tableMapping.ColumnMappings.Add("BHPN", "BHPN")
            tableMapping.ColumnMappings.Add("RPMP", "RPMP")
            tableMapping.ColumnMappings.Add("BHPP", "BHPP")
            tableMapping.ColumnMappings.Add("RPMQ", "RPMQ")
            tableMapping.ColumnMappings.Add("BHPQ", "BHPQ")
            tableMapping.ColumnMappings.Add("RPMR", "RPMR")
            tableMapping.ColumnMappings.Add("BHPR", "BHPR")
            tableMapping.ColumnMappings.Add("RPMS", "RPMS")
            tableMapping.ColumnMappings.Add("BHPS", "BHPS")
            tableMapping.ColumnMappings.Add("RPMT", "RPMT")
            tableMapping.ColumnMappings.Add("BHPT", "BHPT")
            tableMapping.ColumnMappings.Add("RPMU", "RPMU")
            tableMapping.ColumnMappings.Add("BHPU", "BHPU")
            tableMapping.ColumnMappings.Add("RPMV", "RPMV")
            tableMapping.ColumnMappings.Add("BHPV", "BHPV")
            tableMapping.ColumnMappings.Add("RPMW", "RPMW")
            tableMapping.ColumnMappings.Add("BHPW", "BHPW")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.InsertCommand = New Global.System.Data.OleDb.OleDbCommand()
            Me._adapter.InsertCommand.Connection = Me.Connection
            Me._adapter.InsertCommand.CommandText = "INSERT INTO `BlowerTable` (`Product`, `Bit1`, `CFMNumber`, `CFM`, `BHP0`, `RPM0`,"& _ 
                " `RPM1`, `BHP1`, `RPM2`, `BHP2`, `RPM3`, `BHP3`, `RPM4`, `BHP4`, `RPM5`, `BHP5`, "& _ 
                "`RPM6`, `BHP6`, `RPM7`, `BHP7`, `RPM8`, `BHP8`, `RPM9`, `BHP9`, `RPMA`, `BHPA`, "& _ 
                "`RPMB`, `BHPB`, `RPMC`, `BHPC`, `RPMD`, `BHPD`, `RPME`, `BHPE`, `RPMF`, `BHPF`, "& _ 
                "`RPMG`, `BHPG`, `RPMH`, `BHPH`, `RPMJ`, `BHPJ`, `RPMK`, `BHPK`, `RPML`, `BHPL`, "& _ 
                "`RPMM`, `BHPM`, `RPMN`, `BHPN`, `RPMP`, `BHPP`, `RPMQ`, `BHPQ`, `RPMR`, `BHPR`, "& _ 
                "`RPMS`, `BHPS`, `RPMT`, `BHPT`, `RPMU`, `BHPU`, `RPMV`, `BHPV`, `RPMW`, `BHPW`) "& _ 
                "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, "& _ 
                "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, "& _ 
                "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, "& _ 
                "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, "& _ 
                "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, "& _ 
                "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, "& _ 
                "?, ?, ?, ?, ?, ?)"
            Me._adapter.InsertCommand.CommandType = Global.System.Data.CommandType.Text
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("Product", Global.System.Data.OleDb.OleDbType.VarWChar, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "Product", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("Bit1", Global.System.Data.OleDb.OleDbType.VarWChar, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "Bit1", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("CFMNumber", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "CFMNumber", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("CFM", Global.System.Data.OleDb.OleDbType.VarWChar, 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "CFM", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP0", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP0", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM0", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM0", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM1", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM1", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP1", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP1", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM2", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM2", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP2", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP2", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM3", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM3", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP3", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP3", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM4", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM4", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP4", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP4", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM5", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM5", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP5", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP5", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM6", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM6", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP6", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP6", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM7", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM7", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP7", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP7", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM8", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM8", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP8", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP8", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPM9", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPM9", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHP9", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHP9", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMA", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMA", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPA", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPA", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMB", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMB", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPB", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPB", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMC", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMC", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPC", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPC", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMD", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMD", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPD", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPD", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPME", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPME", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPE", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPE", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMF", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMF", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPF", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPF", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMG", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMG", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPG", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPG", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMH", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMH", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPH", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPH", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMJ", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMJ", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPJ", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPJ", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMK", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMK", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPK", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPK", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPML", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPML", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPL", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPL", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMM", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMM", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPM", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPM", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMN", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMN", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPN", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPN", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMP", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMP", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPP", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPP", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMQ", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMQ", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPQ", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPQ", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMR", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMR", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPR", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPR", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMS", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMS", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPS", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPS", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMT", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMT", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPT", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPT", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMU", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMU", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPU", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPU", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMV", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMV", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPV", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPV", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("RPMW", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "RPMW", Global.System.Data.DataRowVersion.Current, false, Nothing))
            Me._adapter.InsertCommand.Parameters.Add(New Global.System.Data.OleDb.OleDbParameter("BHPW", Global.System.Data.OleDb.OleDbType.[Single], 0, Global.System.Data.ParameterDirection.Input, CType(0,Byte), CType(0,Byte), "BHPW", Global.System.Data.DataRowVersion.Current, false, Nothing))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitConnection()
            Me._connection = New Global.System.Data.OleDb.OleDbConnection()
            Me._connection.ConnectionString = Global.ConfigPrice.My.MySettings.Default.Unit_ConfiguratorConnectionString
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitCommandCollection()
            Me._commandCollection = New Global.System.Data.OleDb.OleDbCommand(0) {}
            Me._commandCollection(0) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(0).Connection = Me.Connection
            Me._commandCollection(0).CommandText = "SELECT Product, Bit1, CFMNumber, CFM, BHP0, RPM0, RPM1, BHP1, RPM2, BHP2, RPM3, BH"& _ 
                "P3, RPM4, BHP4, RPM5, BHP5, RPM6, BHP6, RPM7, BHP7, RPM8, BHP8, RPM9, BHP9, RPMA,"& _ 
                " BHPA, RPMB, BHPB, RPMC, BHPC, RPMD, BHPD, RPME, BHPE, RPMF, BHPF, RPMG, BHPG, RP"& _ 
                "MH, BHPH, RPMJ, BHPJ, RPMK, BHPK, RPML, BHPL, RPMM, BHPM, RPMN, BHPN, RPMP, BHPP"& _ 
                ", RPMQ, BHPQ, RPMR, BHPR, RPMS, BHPS, RPMT, BHPT, RPMU, BHPU, RPMV, BHPV, RPMW, "& _ 
                "BHPW FROM BlowerTable"
            Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As Unit_ConfiguratorDataSet.BlowerTableDataTable) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
        Public Overloads Overridable Function GetData() As Unit_ConfiguratorDataSet.BlowerTableDataTable
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            Dim dataTable As Unit_ConfiguratorDataSet.BlowerTableDataTable = New Unit_ConfiguratorDataSet.BlowerTableDataTable()
            Me.Adapter.Fill(dataTable)
            Return dataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function Update(ByVal dataTable As Unit_ConfiguratorDataSet.BlowerTableDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function Update(ByVal dataSet As Unit_ConfiguratorDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "BlowerTable")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function Update(ByVal dataRow As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(New Global.System.Data.DataRow() {dataRow})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert(ByVal Product As String, ByVal Bit1 As String, ByVal CFMNumber As Global.System.Nullable(Of Single), ByVal CFM As String, ByVal BHP0 As Global.System.Nullable(Of Single), ByVal RPM0 As Global.System.Nullable(Of Single), ByVal RPM1 As Global.System.Nullable(Of Single), ByVal BHP1 As Global.System.Nullable(Of Single), ByVal RPM2 As Global.System.Nullable(Of Single), ByVal BHP2 As Global.System.Nullable(Of Single), ByVal RPM3 As Global.System.Nullable(Of Single), ByVal BHP3 As Global.System.Nullable(Of Single), ByVal RPM4 As Global.System.Nullable(Of Single), ByVal BHP4 As Global.System.Nullable(Of Single), ByVal RPM5 As Global.System.Nullable(Of Single), ByVal BHP5 As Global.System.Nullable(Of Single), ByVal RPM6 As Global.System.Nullable(Of Single), ByVal BHP6 As Global.System.Nullable(Of Single), ByVal RPM7 As Global.System.Nullable(Of Single), ByVal BHP7 As Global.System.Nullable(Of Single), ByVal RPM8 As Global.System.Nullable(Of Single), ByVal BHP8 As Global.System.Nullable(Of Single), ByVal RPM9 As Global.System.Nullable(Of Single), ByVal BHP9 As Global.System.Nullable(Of Single), ByVal RPMA As Global.System.Nullable(Of Single), ByVal BHPA As Global.System.Nullable(Of Single), ByVal RPMB As Global.System.Nullable(Of Single), ByVal BHPB As Global.System.Nullable(Of Single), ByVal RPMC As Global.System.Nullable(Of Single), ByVal BHPC As Global.System.Nullable(Of Single), ByVal RPMD As Global.System.Nullable(Of Single), ByVal BHPD As Global.System.Nullable(Of Single), ByVal RPME As Global.System.Nullable(Of Single), ByVal BHPE As Global.System.Nullable(Of Single), ByVal RPMF As Global.System.Nullable(Of Single), ByVal BHPF As Global.System.Nullable(Of Single), ByVal RPMG As Global.System.Nullable(Of Single), ByVal BHPG As Global.System.Nullable(Of Single), ByVal RPMH As Global.System.Nullable(Of Single), ByVal BHPH As Global.System.Nullable(Of Single), ByVal RPMJ As Global.System.Nullable(Of Single), ByVal BHPJ As Global.System.Nullable(Of Single), ByVal RPMK As Global.System.Nullable(Of Single), ByVal BHPK As Global.System.Nullable(Of Single), ByVal RPML As Global.System.Nullable(Of Single), ByVal BHPL As Global.System.Nullable(Of Single), ByVal RPMM As Global.System.Nullable(Of Single), ByVal BHPM As Global.System.Nullable(Of Single), ByVal RPMN As Global.System.Nullable(Of Single), ByVal BHPN As Global.System.Nullable(Of Single), ByVal RPMP As Global.System.Nullable(Of Single), ByVal BHPP As Global.System.Nullable(Of Single), ByVal RPMQ As Global.System.Nullable(Of Single), ByVal BHPQ As Global.System.Nullable(Of Single), ByVal RPMR As Global.System.Nullable(Of Single), ByVal BHPR As Global.System.Nullable(Of Single), ByVal RPMS As Global.System.Nullable(Of Single), ByVal BHPS As Global.System.Nullable(Of Single), ByVal RPMT As Global.System.Nullable(Of Single), ByVal BHPT As Global.System.Nullable(Of Single), ByVal RPMU As Global.System.Nullable(Of Single), ByVal BHPU As Global.System.Nullable(Of Single), ByVal RPMV As Global.System.Nullable(Of Single), ByVal BHPV As Global.System.Nullable(Of Single), ByVal RPMW As Global.System.Nullable(Of Single), ByVal BHPW As Global.System.Nullable(Of Single)) As Integer
            If (Product Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(0).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = CType(Product,String)
            End If
            If (Bit1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(Bit1,String)
            End If
            If (CFMNumber.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(CFMNumber.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            End If
            If (CFM Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(CFM,String)
            End If
            If (BHP0.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(BHP0.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            End If
            If (RPM0.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(RPM0.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            End If
            If (RPM1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(RPM1.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            End If
            If (BHP1.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(BHP1.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            End If
            If (RPM2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(RPM2.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            End If
            If (BHP2.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(BHP2.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            End If
            If (RPM3.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(RPM3.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            End If
            If (BHP3.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(BHP3.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            End If
            If (RPM4.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(RPM4.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            End If
            If (BHP4.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(BHP4.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            End If
            If (RPM5.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(RPM5.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            End If
            If (BHP5.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(BHP5.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            End If
            If (RPM6.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(RPM6.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            End If
            If (BHP6.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(BHP6.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            End If
            If (RPM7.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(RPM7.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            End If
            If (BHP7.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(BHP7.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            End If
            If (RPM8.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(RPM8.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            End If
            If (BHP8.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(BHP8.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            End If
            If (RPM9.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(RPM9.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            End If
            If (BHP9.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(BHP9.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            End If
            If (RPMA.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(RPMA.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            End If
            If (BHPA.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(BHPA.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            End If
            If (RPMB.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(RPMB.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            End If
            If (BHPB.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(BHPB.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            End If
            If (RPMC.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(RPMC.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            End If
            If (BHPC.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(BHPC.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            End If
            If (RPMD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(RPMD.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            End If
            If (BHPD.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(BHPD.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            End If
            If (RPME.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(RPME.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            End If
            If (BHPE.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(BHPE.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            End If
            If (RPMF.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(RPMF.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            End If
            If (BHPF.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(BHPF.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            End If
            If (RPMG.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(RPMG.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            End If
            If (BHPG.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(BHPG.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            End If
            If (RPMH.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(RPMH.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            End If
            If (BHPH.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(BHPH.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            End If
            If (RPMJ.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(RPMJ.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            End If
            If (BHPJ.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(BHPJ.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            End If
            If (RPMK.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(RPMK.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            End If
            If (BHPK.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(BHPK.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            End If
            If (RPML.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(RPML.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            End If
            If (BHPL.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(BHPL.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            End If
            If (RPMM.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(RPMM.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            End If
            If (BHPM.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(BHPM.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            End If
            If (RPMN.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(RPMN.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            End If
            If (BHPN.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(BHPN.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            End If
            If (RPMP.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(RPMP.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            End If
            If (BHPP.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(BHPP.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            End If
            If (RPMQ.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(RPMQ.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            End If
            If (BHPQ.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(BHPQ.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            End If
            If (RPMR.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(RPMR.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            End If
            If (BHPR.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(BHPR.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            End If
            If (RPMS.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(RPMS.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            End If
            If (BHPS.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(BHPS.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            End If
            If (RPMT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(RPMT.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            End If
            If (BHPT.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(BHPT.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            End If
            If (RPMU.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(60).Value = CType(RPMU.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(60).Value = Global.System.DBNull.Value
            End If
            If (BHPU.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(61).Value = CType(BHPU.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(61).Value = Global.System.DBNull.Value
            End If
            If (RPMV.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(62).Value = CType(RPMV.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(62).Value = Global.System.DBNull.Value
            End If
            If (BHPV.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(BHPV.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            End If
            If (RPMW.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(RPMW.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            End If
            If (BHPW.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(65).Value = CType(BHPW.Value,Single)
            Else
                Me.Adapter.InsertCommand.Parameters(65).Value = Global.System.DBNull.Value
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
