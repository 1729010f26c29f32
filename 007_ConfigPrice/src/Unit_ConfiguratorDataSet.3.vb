' Defines, nested in the dataset class, event argument types that each pair one typed row of the
' dataset with a System.Data.DataRowAction saying what happened to that row. The constructors
' store the row and action in two private fields, and the read-only Row and Action properties
' return them unchanged, so a handler gets a strongly typed row without casting from DataRow. None
' of these classes validates its inputs or raises an event itself. Option Strict Off permits
' implicit narrowing conversions and late binding in this file, while Option Explicit On still
' requires every variable to be declared.
Option Strict Off
Option Explicit On

Partial Public Class Unit_ConfiguratorDataSet
    Inherits Global.System.Data.DataSet
    
    Public Partial Class PreHeatRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' DebuggerNonUserCode makes the debugger, with Just My Code enabled, step over this getter
        ''' instead of into it, so stepping through a row-change handler does not stop on this
        ''' trivial accessor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored DataRowAction as is. A handler compares it with members such
                ' as DataRowAction.Add, DataRowAction.Change or DataRowAction.Delete to decide how
                ' to treat the row. If the field was never assigned, the enum's zero value,
                ' DataRowAction.Nothing, comes back.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class PriceAdjustRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the row passed to the constructor. It is typed as PriceAdjustRow so that Row can
        ''' return it without a conversion, which matters under Option Strict Off where a wrong
        ''' implicit cast would fail only at run time.
        ''' </summary>
        Private eventRow As PriceAdjustRow
        
        ''' <summary>
        ''' An enum field. It defaults to DataRowAction.Nothing (zero) until the constructor assigns
        ''' the caller's value.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Bundles a PriceAdjustRow with its action. Neither argument is checked, so a Nothing row
        ''' is accepted here and later handed back by Row as Nothing, and any DataRowAction value,
        ''' including combined flag values, is stored as given.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As PriceAdjustRow, ByVal action As Global.System.Data.DataRowAction)
            ' Runs the parameterless EventArgs constructor. EventArgs carries no data, so all
            ' state of this argument lives in the two fields set below.
            MyBase.New
            ' The two assignments write independent fields, so their order has no effect. Each
            ' field is written once, here.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' The property has no setter, so a handler that receives this argument cannot replace the
        ''' row it refers to.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As PriceAdjustRow
            Get
                ' Returns the same row reference the constructor received. Reading it does not
                ' query or change the dataset.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only for the same reason as Row: the action reported to every handler stays what
        ''' the constructor stored.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored action. A handler can test Action = DataRowAction.Delete
                ' before reading column values of a row that is being removed.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class PumpRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Typed PumpRow field filled by the constructor. Because it is private and the property
        ''' below is read-only, the constructor is the way this value is supplied.
        ''' </summary>
        Private eventRow As PumpRow
        
        ''' <summary>
        ''' Starts as DataRowAction.Nothing until the constructor stores the caller's action.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a PumpRow with the action that affected it. Passing Nothing for row is not
        ''' rejected; Row will simply return Nothing, so handlers that may receive such an argument
        ''' should check before use.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As PumpRow, ByVal action As Global.System.Data.DataRowAction)
            ' Base EventArgs initialisation. It adds no state, so omitting nothing here changes
            ' behaviour.
            MyBase.New
            ' Row and action are stored as received, with no conversion, range check or copy made
            ' by this code.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Exposes the PumpRow typed, so callers reach its columns directly instead of going
        ''' through DataRow indexers and casts.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As PumpRow
            Get
                ' Gives back the stored reference. Two calls return the same object.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Getter only, so the reported action cannot be altered by one handler before another
        ''' reads it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the DataRowAction captured at construction. Comparing with = tests for
                ' one exact value, so a combined flag value would not equal a single member.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class RowsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Keeps the RowsRow that this argument reports on. It is typed, so no cast is needed when
        ''' it is returned.
        ''' </summary>
        Private eventRow As RowsRow
        
        ''' <summary>
        ''' Defaults to zero, which is DataRowAction.Nothing, before the constructor runs its
        ''' assignment.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Builds the argument for a RowsRow change. Both parameters are taken as they are, so the
        ''' caller decides which row and which action a handler will see.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As RowsRow, ByVal action As Global.System.Data.DataRowAction)
            ' Calls the EventArgs constructor. The base class holds no fields, so correctness
            ' depends only on the two assignments that follow.
            MyBase.New
            ' Storing the row first and the action second is arbitrary; the fields do not depend
            ' on each other.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Has no setter, keeping the row fixed for the lifetime of this argument object.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As RowsRow
            Get
                ' Returns the RowsRow exactly as stored, or Nothing if the constructor was given
                ' Nothing.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only access to the action, matching the read-only Row property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored action. For example, a handler that receives
                ' DataRowAction.Add can treat the row as newly inserted.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class SelectionsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Private SelectionsRow reference set once in the constructor.
        ''' </summary>
        Private eventRow As SelectionsRow
        
        ''' <summary>
        ''' Enum field for the action. Its zero default, DataRowAction.Nothing, is replaced by the
        ''' constructor.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Creates the argument for a SelectionsRow. No validation is done, so an argument can
        ''' report a Nothing row together with any action value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As SelectionsRow, ByVal action As Global.System.Data.DataRowAction)
            ' Base initialisation from EventArgs. No arguments are passed because EventArgs has
            ' only a parameterless constructor.
            MyBase.New
            ' Direct field stores with no side effects. The dataset is not read or changed here.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Read-only typed access to the SelectionsRow being reported.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As SelectionsRow
            Get
                ' Returns the reference held in eventRow. The row's own state can still change
                ' later through other code, since only the reference is fixed here.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Getter-only property, so the action cannot be reassigned once the argument exists.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the action value stored by the constructor.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class Switchboard_ItemsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the Switchboard_ItemsRow supplied when the argument was created.
        ''' </summary>
        Private eventRow As Switchboard_ItemsRow
        
        ''' <summary>
        ''' Action field. It stays at its default, DataRowAction.Nothing, only if a constructor
        ''' never assigns it.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Stores a Switchboard_ItemsRow and its action for delivery to a handler. Inputs are
        ''' accepted without checks, including a Nothing row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Switchboard_ItemsRow, ByVal action As Global.System.Data.DataRowAction)
            ' EventArgs base constructor call. It contributes no data to the argument.
            MyBase.New
            ' Both fields receive the parameters unchanged. Swapping these two lines would not
            ' change the result.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed as Switchboard_ItemsRow, so a handler reads the row's columns without converting
        ''' from DataRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Switchboard_ItemsRow
            Get
                ' Returns the stored row reference, Nothing included.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' No setter, so this value is whatever the constructor received.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored DataRowAction for the handler to branch on.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class SystemTypeRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' SystemTypeRow reference given to the constructor and returned by Row.
        ''' </summary>
        Private eventRow As SystemTypeRow
        
        ''' <summary>
        ''' Action field. It is zero, meaning DataRowAction.Nothing, until assigned.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Creates the argument for a SystemTypeRow change. The action is stored without checking
        ''' that it is a single defined member of DataRowAction.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As SystemTypeRow, ByVal action As Global.System.Data.DataRowAction)
            ' Initialises the EventArgs part, which holds no state.
            MyBase.New
            ' Plain assignments. This constructor has no other work, so building the argument
            ' cannot fail here.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Exposes the SystemTypeRow without a setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As SystemTypeRow
            Get
                ' Returns the same reference on every call.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only view of the action for handlers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the action as stored. For instance, DataRowAction.Change lets a handler
                ' tell an edited row apart from an added one.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class TempTableRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Stores the TempTableRow for this argument. Only the reference is held; the row's values
        ''' are not captured at this moment.
        ''' </summary>
        Private eventRow As TempTableRow
        
        ''' <summary>
        ''' Defaults to DataRowAction.Nothing and is overwritten in the constructor.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a TempTableRow with an action. Because nothing is validated, the object is only as
        ''' meaningful as the values its creator passes.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As TempTableRow, ByVal action As Global.System.Data.DataRowAction)
            ' Runs the EventArgs constructor. No other base behaviour is involved.
            MyBase.New
            ' Assigns the row and action. The two fields are separate, so order is irrelevant.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed accessor for the TempTableRow. It has no setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As TempTableRow
            Get
                ' Returns the stored row, or Nothing if Nothing was passed in.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only action accessor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the DataRowAction captured by the constructor.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class TSPRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds a TSPRow supplied at construction.
        ''' </summary>
        Private eventRow As TSPRow
        
        ''' <summary>
        ''' Enum field holding the action. Zero, DataRowAction.Nothing, is its default.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Builds the argument for a TSPRow change, storing both parameters unchecked.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As TSPRow, ByVal action As Global.System.Data.DataRowAction)
            ' Base EventArgs construction. It adds nothing to the state held here.
            MyBase.New
            ' Row and action are stored directly and not transformed.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Read-only typed access to the TSPRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As TSPRow
            Get
                ' Returns the reference the constructor stored.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' No setter, so the action is set only through the constructor in this class body.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored action for comparison against DataRowAction members.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class TXVRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the TXVRow reported by this argument.
        ''' </summary>
        Private eventRow As TXVRow
        
        ''' <summary>
        ''' Action field, zero (DataRowAction.Nothing) until the constructor assigns it.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Creates the argument for a TXVRow. A Nothing row or an unusual action value passes
        ''' through unchanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As TXVRow, ByVal action As Global.System.Data.DataRowAction)
            ' EventArgs initialisation, with no effect on the two fields below.
            MyBase.New
            ' Two independent stores; each field is written once.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed TXVRow accessor with no setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As TXVRow
            Get
                ' Returns the stored row reference.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only access to the action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the DataRowAction given to the constructor.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class UnitTypeRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' UnitTypeRow reference held for handlers. It is distinct in type from the UnitTypesRow
        ''' used by the next class.
        ''' </summary>
        Private eventRow As UnitTypeRow
        
        ''' <summary>
        ''' Enum field for the action, defaulting to DataRowAction.Nothing.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a UnitTypeRow with its action. Passing a UnitTypesRow here does not compile,
        ''' because the parameter type differs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As UnitTypeRow, ByVal action As Global.System.Data.DataRowAction)
            ' Calls the parameterless EventArgs constructor.
            MyBase.New
            ' Stores the arguments as given, with no checks.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the row typed as UnitTypeRow, so no cast is needed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As UnitTypeRow
            Get
                ' Returns the same reference that was stored.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Getter-only action property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored action value.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class UnitTypesRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' UnitTypesRow reference supplied at construction. Take care not to confuse it with
        ''' UnitTypeRow above.
        ''' </summary>
        Private eventRow As UnitTypesRow
        
        ''' <summary>
        ''' Action field. It holds the enum's zero value until assigned.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Builds the argument for a UnitTypesRow change, accepting both parameters unchecked.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As UnitTypesRow, ByVal action As Global.System.Data.DataRowAction)
            ' EventArgs base construction.
            MyBase.New
            ' Direct assignment of row and action. Nothing else happens in this constructor.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Read-only typed access to the UnitTypesRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As UnitTypesRow
            Get
                ' Returns the stored reference, or Nothing.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' No setter is exposed for the action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the DataRowAction captured at construction.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class ValvePackageRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the ValvePackageRow for this argument.
        ''' </summary>
        Private eventRow As ValvePackageRow
        
        ''' <summary>
        ''' Action field, DataRowAction.Nothing until the constructor sets it.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Creates the argument for a ValvePackageRow change. No checks are made on either
        ''' parameter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As ValvePackageRow, ByVal action As Global.System.Data.DataRowAction)
            ' Initialises the EventArgs base. It contributes no data.
            MyBase.New
            ' Stores both values unchanged. The two lines are order independent.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed ValvePackageRow accessor with no setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As ValvePackageRow
            Get
                ' Returns the stored row reference.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only action accessor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored action. A handler can, for example, skip
                ' DataRowAction.Rollback notifications if it only cares about edits.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class ValveTypeRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' ValveTypeRow reference set by the constructor.
        ''' </summary>
        Private eventRow As ValveTypeRow
        
        ''' <summary>
        ''' Enum field for the action, zero by default.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a ValveTypeRow with an action. A Nothing row is allowed and will be reported as
        ''' Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As ValveTypeRow, ByVal action As Global.System.Data.DataRowAction)
            ' EventArgs constructor call, which adds no state.
            MyBase.New
            ' Stores the parameters directly.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Read-only typed access to the ValveTypeRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As ValveTypeRow
            Get
                ' Returns the reference held in eventRow.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Getter-only action property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored DataRowAction.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class WallThicknessRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the WallThicknessRow this argument describes.
        ''' </summary>
        Private eventRow As WallThicknessRow
        
        ''' <summary>
        ''' Action field. It defaults to DataRowAction.Nothing.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Builds the argument for a WallThicknessRow. Both parameters are stored without
        ''' validation.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As WallThicknessRow, ByVal action As Global.System.Data.DataRowAction)
            ' Base EventArgs initialisation.
            MyBase.New
            ' Two independent assignments. Neither reads the other field.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Exposes the WallThicknessRow without a setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As WallThicknessRow
            Get
                ' Returns the stored row, unchanged.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only action accessor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the action given at construction.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class WarrantyRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' WarrantyRow reference supplied by the creator of this argument.
        ''' </summary>
        Private eventRow As WarrantyRow
        
        ''' <summary>
        ''' Enum field for the action, starting at DataRowAction.Nothing.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Creates the argument for a WarrantyRow change. The row may be Nothing and the action may
        ''' be any DataRowAction value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As WarrantyRow, ByVal action As Global.System.Data.DataRowAction)
            ' Calls the EventArgs constructor.
            MyBase.New
            ' Stores row and action exactly as passed.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed accessor so handlers read WarrantyRow columns without a cast.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As WarrantyRow
            Get
                ' Returns the stored reference.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' No setter, so handlers see the constructor's action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored action value.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class Width1BRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds a Width1BRow, one of several separate Width row types in this dataset, each with
        ''' its own argument class.
        ''' </summary>
        Private eventRow As Width1BRow
        
        ''' <summary>
        ''' Action field, zero until assigned.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a Width1BRow with its action. The parameter type keeps a Width1FRow, Width1LRow or
        ''' Width1RRow from being passed by mistake.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Width1BRow, ByVal action As Global.System.Data.DataRowAction)
            ' EventArgs base initialisation.
            MyBase.New
            ' Stores both parameters unchanged.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Read-only typed access to the Width1BRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Width1BRow
            Get
                ' Returns the row reference as stored.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Getter-only action property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored DataRowAction.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class Width1FRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the Width1FRow for this argument.
        ''' </summary>
        Private eventRow As Width1FRow
        
        ''' <summary>
        ''' Enum field defaulting to DataRowAction.Nothing.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Creates the argument for a Width1FRow change, without checking either input.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Width1FRow, ByVal action As Global.System.Data.DataRowAction)
            ' Calls the parameterless EventArgs constructor.
            MyBase.New
            ' Direct, order-independent field assignments.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed Width1FRow accessor with no setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Width1FRow
            Get
                ' Returns the stored reference, or Nothing.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only action accessor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the action captured at construction.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class Width1LRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the Width1LRow supplied to the constructor.
        ''' </summary>
        Private eventRow As Width1LRow
        
        ''' <summary>
        ''' Action field, zero by default.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Builds the argument for a Width1LRow. Inputs are stored as given.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Width1LRow, ByVal action As Global.System.Data.DataRowAction)
            ' EventArgs base construction, adding no state.
            MyBase.New
            ' Assigns row and action directly.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Read-only typed access to the Width1LRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Width1LRow
            Get
                ' Returns the stored row reference.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Getter-only action property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored action.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class Width1RRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Width1RRow reference set in the constructor.
        ''' </summary>
        Private eventRow As Width1RRow
        
        ''' <summary>
        ''' Enum field for the action, DataRowAction.Nothing until set.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a Width1RRow with its action. No validation is done.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Width1RRow, ByVal action As Global.System.Data.DataRowAction)
            ' EventArgs initialisation.
            MyBase.New
            ' Stores both values as received.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed accessor for the Width1RRow, with no setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Width1RRow
            Get
                ' Returns the same reference on every call.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only action accessor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored DataRowAction.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class Width2BRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds a Width2BRow. Its type is separate from Width1BRow, so the two cannot be swapped
        ''' silently.
        ''' </summary>
        Private eventRow As Width2BRow
        
        ''' <summary>
        ''' Action field, zero until the constructor assigns it.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Creates the argument for a Width2BRow change, storing both parameters unchecked.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Width2BRow, ByVal action As Global.System.Data.DataRowAction)
            ' Calls the EventArgs constructor.
            MyBase.New
            ' Direct assignments whose order does not matter.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Read-only typed access to the Width2BRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Width2BRow
            Get
                ' Returns the stored reference.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Getter-only action property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the action passed in at construction.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class Width2FRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the Width2FRow for this argument.
        ''' </summary>
        Private eventRow As Width2FRow
        
        ''' <summary>
        ''' Enum field defaulting to DataRowAction.Nothing.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs a Width2FRow with an action. A Nothing row is accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Width2FRow, ByVal action As Global.System.Data.DataRowAction)
            ' EventArgs base initialisation.
            MyBase.New
            ' Stores the parameters unchanged.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed Width2FRow accessor with no setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Width2FRow
            Get
                ' Returns the stored row reference.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only action accessor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored action value.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class Width2LRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Width2LRow reference supplied at construction.
        ''' </summary>
        Private eventRow As Width2LRow
        
        ''' <summary>
        ''' Action field, zero by default.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Builds the argument for a Width2LRow change, with no checks on inputs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Width2LRow, ByVal action As Global.System.Data.DataRowAction)
            ' Calls the parameterless EventArgs constructor.
            MyBase.New
            ' Assigns row and action directly.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Read-only typed access to the Width2LRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Width2LRow
            Get
                ' Returns the reference stored by the constructor.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Getter-only action property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored DataRowAction.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class Width2RRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the Width2RRow this argument reports.
        ''' </summary>
        Private eventRow As Width2RRow
        
        ''' <summary>
        ''' Enum field for the action, DataRowAction.Nothing until assigned.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Creates the argument for a Width2RRow. Both parameters are stored as given.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As Width2RRow, ByVal action As Global.System.Data.DataRowAction)
            ' EventArgs base construction.
            MyBase.New
            ' Two independent field stores.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Typed Width2RRow accessor with no setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As Width2RRow
            Get
                ' Returns the stored row, or Nothing.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Read-only action accessor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the action captured at construction.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Partial Class AccessoriesRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Holds the AccessoriesRow given to the constructor.
        ''' </summary>
        Private eventRow As AccessoriesRow
        
        ''' <summary>
        ''' Action field, defaulting to zero, DataRowAction.Nothing.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Pairs an AccessoriesRow with its action. Neither argument is validated, so handlers
        ''' receive exactly what the creator passed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal row As AccessoriesRow, ByVal action As Global.System.Data.DataRowAction)
            ' Calls the EventArgs constructor, which holds no state.
            MyBase.New
            ' Stores row and action directly. The two lines can be reordered without effect.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Read-only typed access to the AccessoriesRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Row() As AccessoriesRow
            Get
                ' Returns the stored row reference.
                Return Me.eventRow
            End Get
        End Property
        
        ''' <summary>
        ''' Getter-only action property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                ' Returns the stored DataRowAction for the handler to test.
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Partial Public Class PricingValidateRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Field for the PricingValidateRow this argument refers to. Nothing in this class body
        ''' assigns it, so as written it holds Nothing.
        ''' </summary>
        Private eventRow As PricingValidateRow
        
        ''' <summary>
        ''' Action field with no assignment in this class body. It therefore keeps its default,
        ''' DataRowAction.Nothing (zero).
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
    End Class
    
End Class
