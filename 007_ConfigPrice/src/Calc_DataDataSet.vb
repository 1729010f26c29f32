' Extends the typed DataSet with row-change event data, handler delegates and null helpers for the
' capacity rows. Each of the five event argument classes pairs one strongly typed row with the
' DataRowAction that describes what happened to it. Each delegate takes a sender plus one of those
' argument objects, so a handler gets the row already cast to its table's row type. The
' Raw_CapacityRow helpers mostly come in IsXNull and SetXNull pairs that test for or store DBNull
' through columns reached via tableRaw_Capacity, so callers can check or clear a nullable column
' instead of reading it as a typed value. Event arguments are fixed at construction and expose
' only getters, so handlers cannot swap the row or action they were given.
Partial Public Class Calc_DataDataSet
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Event data for a change to an APDCoefficients row; the four classes below repeat this shape
    ''' and differ only in the row type they hold.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class APDCoefficientsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The row the change concerns; it is assigned once in the constructor and afterwards only
        ''' returned, so every handler sees the same object.
        ''' </summary>
        Private eventRow As APDCoefficientsRow
        
        ''' <summary>
        ''' One of the DataRowAction values, such as Add, Change or Delete; because it is an enum
        ''' value, the stored action is a copy the caller cannot alter later.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As APDCoefficientsRow, ByVal action As Global.System.Data.DataRowAction)
            ' The EventArgs base constructor runs before the pair is stored; no argument is
            ' checked, so a Nothing row is kept and later returned as Nothing.
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Gives handlers the row already typed as APDCoefficientsRow, so its column members can be
        ''' used without casting from DataRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As APDCoefficientsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Check Action before using Row: after a Delete, ADO.NET no longer has a Current version
        ''' for the row, so its columns can then be read only through the Original version.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same contract as the APDCoefficients arguments, carrying a FaceAreasRow instead.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class FaceAreasRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Set only by the constructor, so the reference cannot change while handlers run.
        ''' </summary>
        Private eventRow As FaceAreasRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores both values exactly as passed, with no validation of either one.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As FaceAreasRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed access spares FaceAreas handlers a cast from the base DataRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As FaceAreasRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Tells a handler whether the row was added, changed, deleted, committed or rolled back
        ''' before it acts on the row's values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event data for Raw_BDFan_Data rows, built the same way as the other argument classes in this
    ''' file.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class Raw_BDFan_DataRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Fixed for the object's lifetime; nothing but the constructor writes it.
        ''' </summary>
        Private eventRow As Raw_BDFan_DataRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Raw_BDFan_DataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the stored Raw_BDFan_DataRow reference itself, not a copy, so edits made through
        ''' it change the row in its table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Raw_BDFan_DataRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only, so one handler cannot change the action that later handlers of the same event
        ''' see.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event data for Raw_DDFan_Data rows; only the row type separates it from the Raw_BDFan_Data
    ''' version.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class Raw_DDFan_DataRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the row passed to the constructor and is never reassigned.
        ''' </summary>
        Private eventRow As Raw_DDFan_DataRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Takes the row and action in that order, matching the Raw_DDFan_DataRowChangeEventHandler
        ''' signature's payload.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Raw_DDFan_DataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Handlers get the typed row directly; a Nothing passed at construction is returned as
        ''' Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Raw_DDFan_DataRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Returns the action recorded at construction, letting a handler skip work for actions it
        ''' does not care about.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event data for Raw_Capacity rows, the table whose null helpers appear further down in this
    ''' file.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Class Raw_CapacityRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The Raw_CapacityRow the event refers to, stored once.
        ''' </summary>
        Private eventRow As Raw_CapacityRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Captures both values as given; later edits to the row are visible through Row, because
        ''' only the reference is kept.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Raw_CapacityRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Lets Raw_Capacity handlers call the IsXNull helpers below directly on the returned row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Raw_CapacityRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Returns the DataRowAction captured when the event arguments were built.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for APDCoefficients row events: sender is whatever raises the event, and e
    ''' carries the typed row and its action.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Delegate Sub APDCoefficientsRowChangeEventHandler(ByVal sender As Object, ByVal e As APDCoefficientsRowChangeEvent)
    
    ''' <summary>
    ''' Handler signature for FaceAreas row events, taking FaceAreasRowChangeEvent as its data.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Delegate Sub FaceAreasRowChangeEventHandler(ByVal sender As Object, ByVal e As FaceAreasRowChangeEvent)
    
    ''' <summary>
    ''' Handler signature for Raw_BDFan_Data row events.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Delegate Sub Raw_BDFan_DataRowChangeEventHandler(ByVal sender As Object, ByVal e As Raw_BDFan_DataRowChangeEvent)
    
    ''' <summary>
    ''' Handler signature for Raw_DDFan_Data row events.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Delegate Sub Raw_DDFan_DataRowChangeEventHandler(ByVal sender As Object, ByVal e As Raw_DDFan_DataRowChangeEvent)
    
    ''' <summary>
    ''' Handler signature for Raw_Capacity row events; the row it delivers exposes the null helpers
    ''' that follow.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Delegate Sub Raw_CapacityRowChangeEventHandler(ByVal sender As Object, ByVal e As Raw_CapacityRowChangeEvent)
    
    Partial Public Class Raw_CapacityRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Writes DBNull into ROWS through the row indexer, which goes through normal DataRow
        ''' change handling: for a row in its table, change events fire and an Unchanged row becomes
        ''' Modified.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetROWSNull()
            Me(Me.tableRaw_Capacity.ROWSColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True only when CFM holds DBNull; a stored 0 gives False, so zero and missing stay
        ''' distinguishable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCFMNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.CFMColumn)
        End Function
        
        ''' <summary>
        ''' If the column was defined with AllowDBNull set to False, this assignment throws
        ''' NoNullAllowedException instead of clearing the value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCFMNull()
            Me(Me.tableRaw_Capacity.CFMColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Test this before reading EWT as a typed value, because DBNull is not a number.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsEWTNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.EWTColumn)
        End Function
        
        ''' <summary>
        ''' Calling SetEWTNull and then IsEWTNull returns True, since both go through the same
        ''' column object.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetEWTNull()
            Me(Me.tableRaw_Capacity.EWTColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Uses DataRow.IsNull with the column object, which avoids looking the column up by name
        ''' on each call.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsGPMNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.GPMColumn)
        End Function
        
        ''' <summary>
        ''' Inside a BeginEdit block this change is held until EndEdit, so change events for it are
        ''' raised only then.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetGPMNull()
            Me(Me.tableRaw_Capacity.GPMColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' False means PCT holds a real value, which can then be read safely.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPCTNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.PCTColumn)
        End Function
        
        ''' <summary>
        ''' After this call and AcceptChanges, DBNull becomes the row's original value for PCT.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPCTNull()
            Me(Me.tableRaw_Capacity.PCTColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Reports whether WPD currently holds DBNull in the row's default version.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsWPDNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.WPDColumn)
        End Function
        
        ''' <summary>
        ''' RejectChanges on a row that was Unchanged before this call restores the earlier WPD
        ''' value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetWPDNull()
            Me(Me.tableRaw_Capacity.WPDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True for DBNull only; an empty or zero value stored in EDB is still not null.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsEDBNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.EDBColumn)
        End Function
        
        ''' <summary>
        ''' Sets EDB to DBNull through the same indexer path as ordinary value writes, so validation
        ''' and events apply.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetEDBNull()
            Me(Me.tableRaw_Capacity.EDBColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Lets callers branch between a stored EWB value and a fallback of their own choosing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsEWBNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.EWBColumn)
        End Function
        
        ''' <summary>
        ''' Clears EWB by storing DBNull, not Nothing, which is the value the IsEWBNull check looks
        ''' for.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetEWBNull()
            Me(Me.tableRaw_Capacity.EWBColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Returns True when PD holds DBNull; for example, right after SetPDNull it returns True.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPDNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.PDColumn)
        End Function
        
        ''' <summary>
        ''' The column reference comes from tableRaw_Capacity, so the null is written to that
        ''' table's PD column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPDNull()
            Me(Me.tableRaw_Capacity.PDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Check SCT with this before any arithmetic that would fail on DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSCTNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.SCTColumn)
        End Function
        
        ''' <summary>
        ''' Marks SCT as having no value; a later assignment of a real value makes IsSCTNull return
        ''' False again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSCTNull()
            Me(Me.tableRaw_Capacity.SCTColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests SAT for DBNull without reading it as a typed value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSATNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.SATColumn)
        End Function
        
        ''' <summary>
        ''' Writes DBNull to SAT; the change is visible at once through IsSATNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSATNull()
            Me(Me.tableRaw_Capacity.SATColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Reports whether REF is DBNull; 0 and DBNull give different answers here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsREFNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.REFColumn)
        End Function
        
        ''' <summary>
        ''' Clearing REF marks the row as changed in the same way any other edit does.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetREFNull()
            Me(Me.tableRaw_Capacity.REFColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True when TLD holds DBNull in the row's default version.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsTLDNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.TLDColumn)
        End Function
        
        ''' <summary>
        ''' Stores DBNull in TLD through the indexer, so a column that disallows nulls rejects it
        ''' with an exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetTLDNull()
            Me(Me.tableRaw_Capacity.TLDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Guards reads of SLD, giving False whenever a value, including 0, is present.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSLDNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.SLDColumn)
        End Function
        
        ''' <summary>
        ''' Clears SLD; RejectChanges can undo this until changes are accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSLDNull()
            Me(Me.tableRaw_Capacity.SLDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Returns True only for DBNull in LDB, letting callers tell a missing value from a real
        ''' one.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsLDBNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.LDBColumn)
        End Function
        
        ''' <summary>
        ''' Sets LDB to DBNull using the column object from tableRaw_Capacity.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetLDBNull()
            Me(Me.tableRaw_Capacity.LDBColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests LWB for DBNull before the value is used.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsLWBNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.LWBColumn)
        End Function
        
        ''' <summary>
        ''' Clears LWB; within an edit block the change is committed only at EndEdit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetLWBNull()
            Me(Me.tableRaw_Capacity.LWBColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True when BF holds DBNull; after SetBFNull it returns True until a value is written
        ''' again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBFNull() As Boolean
            Return Me.IsNull(Me.tableRaw_Capacity.BFColumn)
        End Function
        
        ''' <summary>
        ''' Stores DBNull in BF through the row indexer, with the same events and row-state change
        ''' as the other SetXNull methods above.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBFNull()
            Me(Me.tableRaw_Capacity.BFColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
