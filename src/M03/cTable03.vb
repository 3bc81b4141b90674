' Maps the four-column Table03 table of the M03 schema onto a business object whose typed
' properties read and write the current DataRow. Each property routes a read through an Accessing
' event, whose handlers can replace the value returned. A write goes through a Changing event,
' then the row update, then a Changed event that fires only when the stored value really differs.
' The shared constructor builds, once per type, the name lists, type maps, length map and property
' descriptors that all instances share; the descriptors let data binding reach the same properties
' and so the same events. Every constructor hooks the rule-check and default-value handlers, and
' column names must stay identical across AllFieldNames, CreateTableSchema, the enum, the
' descriptors and the shared dictionaries.
Option Strict On
Imports MicroFour.StrataFrame.Business

Namespace M03
<Serializable()> _
Partial Public Class cTable03
	Inherits MicroFour.StrataFrame.Business.BusinessLayer

#Region " Constructors "

	''' <summary>
	''' Like the other two constructors, this one ends in AddHandlers, so the rule and default
	''' handlers are attached whichever way an instance is made.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()

		InitializeComponent()

		AddHandlers()
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New(ByVal Container As System.ComponentModel.IContainer)
		MyBase.New()

		' The instance joins the supplied container before the components are initialized; because
		' Add is called on the argument directly, a Nothing container makes this line throw.
		Container.Add(Me)

		InitializeComponent()

		AddHandlers()
	End Sub

	''' <summary>
	''' Rebuilds an instance from serialized data through the base class, then runs the same
	''' initialization and handler hookup as the public constructors, so a deserialized object
	''' responds to rule checks and defaults the same way.
	''' </summary>
	Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
		MyBase.New(info, context)

		InitializeComponent()

		AddHandlers()
	End Sub

	''' <summary>
	''' Each constructor calls this exactly once; calling it a second time would attach both
	''' handlers again, and each would then run twice per event.
	''' </summary>
	Private Sub AddHandlers()
		AddHandler Me.CheckRulesOnCurrentRow, AddressOf cTable03_CheckRulesOnCurrentRow
		AddHandler Me.SetDefaultValues, AddressOf cTable03_SetDefaultValues
	End Sub

#End Region

#Region " Data Retrieval Methods "

	''' <summary>
	''' Runs an unfiltered query over M03.Table03, so every row and every column of the table is
	''' requested; how results are placed into the object is up to the base FillDataTable.
	''' </summary>
	Public Sub FillAll()
		Me.FillDataTable("SELECT * FROM M03.Table03")
	End Sub

#End Region

#Region " Event Handlers "

	Private Sub cTable03_CheckRulesOnCurrentRow(ByVal e As MicroFour.StrataFrame.Business.CheckRulesEventArgs)
	End Sub

	Private Sub cTable03_SetDefaultValues()
		' The assignment goes through the t01ID property setter, so t01IDChanging handlers see the
		' 0, and t01IDChanged fires if the row held a different value.
		Me.t01ID = 0
	End Sub

#End Region

	'Table information
	'*************************************************************

	Protected Overrides ReadOnly Property AllFieldNames() As String
		Get
			' Bracketed column list in the same order as CreateTableSchema, the enum and the
			' shared dictionaries; renaming a column means changing it here as well.
			Return "[t03ID],[t01ID],[t03Col1],[t03Col02]"
		End Get
	End Property

	Public Overrides ReadOnly Property Database() As String
		Get
			Return "TestDB"
		End Get
	End Property

	Public Overrides ReadOnly Property PrimaryKeyFields() As String()
		Get
			' A one-element shared array, so t03ID alone is the key and every instance returns the
			' same array object.
			Return _PrimaryKeyFields
		End Get
	End Property

	Public Overrides ReadOnly Property TableName() As String
		Get
			' TableSchema and TableName together give M03.Table03, the same table FillAll queries.
			Return "Table03"
		End Get
	End Property

	Public Overrides ReadOnly Property TableSchema() As String
		Get
			Return "M03"
		End Get
	End Property

	Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
		' An upper bound of 3 in Visual Basic makes four slots, indexes 0 to 3, one per column;
		' adding a column means raising the bound as well as adding a line.
		Dim loColumns(3) As System.Data.DataColumn
		' These .NET types must agree with the CInt, CStr and CBool casts in the field properties
		' and with the DbType map built in the shared constructor.
		loColumns(0) = New System.Data.DataColumn("t03ID", GetType(System.Int32))
		loColumns(1) = New System.Data.DataColumn("t01ID", GetType(System.Int32))
		loColumns(2) = New System.Data.DataColumn("t03Col1", GetType(System.String))
		loColumns(3) = New System.Data.DataColumn("t03Col02", GetType(System.Boolean))
		Return loColumns
	End Function

	'Broken rules
	'*************************************************************

	Protected Overloads Sub AddBrokenRule(ByVal Field As cTable03FieldNames, ByVal ErrorMessage As String)
		' Lets rule code name a field by the typed enum instead of a string; the call is handed
		' straight to the base class.
		MyBase.AddBrokenRule(Field, ErrorMessage)
	End Sub

	Protected Overloads Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
		MyBase.AddBrokenRule(FieldName, ErrorMessage)
	End Sub

	''' <summary>
	''' Key-based variants pass an ErrorMessageKey rather than message text and forward it
	''' unchanged.
	''' </summary>
	Protected Overloads Sub AddBrokenRuleByKey(ByVal Field As cTable03FieldNames, ByVal ErrorMessageKey As String)
		MyBase.AddBrokenRuleByKey(Field, ErrorMessageKey)
	End Sub

	Protected Overloads Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
		MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
	End Sub

	'Fields lists properties
	'*************************************************************

	Public Overrides ReadOnly Property AllFieldsList() As List(Of String)
		Get
			' This and the list properties below return shared objects filled once by the shared
			' constructor, so every instance sees the same collections, and a change to one is
			' seen by all.
			Return _AllFieldsList
		End Get
	End Property

	Public Overrides ReadOnly Property FieldDbTypes() As Dictionary(Of String, System.Data.DbType)
		Get
			Return _FieldDbTypes
		End Get
	End Property

	Public Overrides ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
		Get
			' The enum map also holds CUSTOM_FIELD, so it has five entries while the other maps
			' have four.
			Return _FieldEnums
		End Get
	End Property

	Public Overrides ReadOnly Property FieldLengths() As Dictionary(Of String, Integer)
		Get
			Return _FieldLengths
		End Get
	End Property

	Public Overrides ReadOnly Property FieldNativeDbTypes() As Dictionary(Of String, Integer)
		Get
			Return _FieldNativeDbTypes
		End Get
	End Property

	Public Overrides ReadOnly Property FieldPermissionKeys() As Dictionary(Of String, String)
		Get
			' The shared constructor creates this dictionary empty and adds nothing, so no field
			' has a permission key.
			Return _FieldPermissionKeys
		End Get
	End Property

	'Field Properties
	'*************************************************************

	<System.ComponentModel.Description(""), _
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
	System.ComponentModel.Browsable(False), _
	MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor()> _
	Public Property t03ID() As System.Int32
		Get
			' Getter path: read the raw column from CurrentRow, wrap it with the field enum in an
			' accessing args object, and let t03IDAccessing handlers inspect it. The getter then
			' returns ValueToReturn rather than the raw value, so a handler can change what
			' callers see without touching the row.
			Dim loEventArgs As cTable03FieldAccessingEventArgs
			' CInt on a DBNull column value throws InvalidCastException, so this read needs a
			' non-null t03ID in the current row.
			Dim loValue As System.Int32 = CInt(Me.CurrentRow.Item("t03ID"))
			loEventArgs = New cTable03FieldAccessingEventArgs(cTable03FieldNames.t03ID, loValue)
			Me.Ont03IDAccessing(Me, loEventArgs)
			' CInt applies to whatever a handler left in ValueToReturn, so a handler must leave
			' something convertible to Int32.
			Return CInt(loEventArgs.ValueToReturn)
		End Get
		Set(ByVal value As System.Int32)
			' Setter path: build changing args from the incoming value, raise t03IDChanging and
			' take back the possibly replaced FieldValue. Then compare it with the stored value,
			' write it, and raise t03IDChanged only when the two differed.
			Dim loEventArgs As New cTable03FieldChangingEventArgs(cTable03FieldNames.t03ID, value)
			Dim llRaiseChanged As Boolean = False
			Dim loRow As System.Data.DataRow = Me.CurrentRow
			Me.Ont03IDChanging(Me, loEventArgs)
			' A Changing handler can substitute the value to be stored; CInt converts whatever it
			' left, so that value must be convertible to Int32.
			value = CInt(loEventArgs.FieldValue)
			' The row value is boxed, so Equals compares numbers: stored 5 and new 5 gives no
			' Changed event, while stored 5 and new 7 does. A DBNull stored value never equals an
			' Int32, so writing over a null always counts as a change.
			If Not loRow.Item("t03ID").Equals(value) Then
				llRaiseChanged = True
			End If
			' The write happens even when nothing differs; only the Changed event is skipped.
			loRow.Item("t03ID") = value
			If llRaiseChanged Then
				' Changed is raised after the row already holds the new value, so handlers that
				' read t03ID see the new value.
				Me.Ont03IDChanged(Me, New System.EventArgs())
			End If
		End Set
	End Property

	''' <summary>
	''' Same accessing and changing flow as t03ID, applied to the t01ID column; SetDefaultValues
	''' writes 0 through this setter.
	''' </summary>
	<MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
	System.ComponentModel.Browsable(False), _
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
	System.ComponentModel.Description("")> _
	Public Property t01ID() As System.Int32
		Get
			Dim loEventArgs As cTable03FieldAccessingEventArgs
			Dim loValue As System.Int32 = CInt(Me.CurrentRow.Item("t01ID"))
			loEventArgs = New cTable03FieldAccessingEventArgs(cTable03FieldNames.t01ID, loValue)
			Me.Ont01IDAccessing(Me, loEventArgs)
			Return CInt(loEventArgs.ValueToReturn)
		End Get
		Set(ByVal value As System.Int32)
			Dim loEventArgs As New cTable03FieldChangingEventArgs(cTable03FieldNames.t01ID, value)
			Dim llRaiseChanged As Boolean = False
			Dim loRow As System.Data.DataRow = Me.CurrentRow
			Me.Ont01IDChanging(Me, loEventArgs)
			' Whatever the t01IDChanging handlers left in FieldValue is what gets compared and
			' stored below.
			value = CInt(loEventArgs.FieldValue)
			If Not loRow.Item("t01ID").Equals(value) Then
				llRaiseChanged = True
			End If
			loRow.Item("t01ID") = value
			If llRaiseChanged Then
				Me.Ont01IDChanged(Me, New System.EventArgs())
			End If
		End Set
	End Property

	''' <summary>
	''' String field with the same flow, using CStr in both directions; the field-length map records
	''' 50 for this column.
	''' </summary>
	<System.ComponentModel.Browsable(False), _
	MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
	System.ComponentModel.Description("")> _
	Public Property t03Col1() As System.String
		Get
			Dim loEventArgs As cTable03FieldAccessingEventArgs
			Dim loValue As System.String = CStr(Me.CurrentRow.Item("t03Col1"))
			loEventArgs = New cTable03FieldAccessingEventArgs(cTable03FieldNames.t03Col1, loValue)
			Me.Ont03Col1Accessing(Me, loEventArgs)
			Return CStr(loEventArgs.ValueToReturn)
		End Get
		Set(ByVal value As System.String)
			Dim loEventArgs As New cTable03FieldChangingEventArgs(cTable03FieldNames.t03Col1, value)
			Dim llRaiseChanged As Boolean = False
			Dim loRow As System.Data.DataRow = Me.CurrentRow
			Me.Ont03Col1Changing(Me, loEventArgs)
			value = CStr(loEventArgs.FieldValue)
			' String Equals compares text, so assigning the same characters raises no Changed
			' event; a Nothing value never equals the stored object, so it always counts as a
			' change.
			If Not loRow.Item("t03Col1").Equals(value) Then
				llRaiseChanged = True
			End If
			loRow.Item("t03Col1") = value
			If llRaiseChanged Then
				Me.Ont03Col1Changed(Me, New System.EventArgs())
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean field, mapped to a Bit column in the native type map, with the same accessing and
	''' changing flow as the other fields.
	''' </summary>
	<System.ComponentModel.Browsable(False), _
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
	System.ComponentModel.Description(""), _
	MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor()> _
	Public Property t03Col02() As System.Boolean
		Get
			Dim loEventArgs As cTable03FieldAccessingEventArgs
			' CBool of a DBNull column value throws InvalidCastException, so the current row must
			' hold True or False here.
			Dim loValue As System.Boolean = CBool(Me.CurrentRow.Item("t03Col02"))
			loEventArgs = New cTable03FieldAccessingEventArgs(cTable03FieldNames.t03Col02, loValue)
			Me.Ont03Col02Accessing(Me, loEventArgs)
			Return CBool(loEventArgs.ValueToReturn)
		End Get
		Set(ByVal value As System.Boolean)
			Dim loEventArgs As New cTable03FieldChangingEventArgs(cTable03FieldNames.t03Col02, value)
			Dim llRaiseChanged As Boolean = False
			Dim loRow As System.Data.DataRow = Me.CurrentRow
			Me.Ont03Col02Changing(Me, loEventArgs)
			value = CBool(loEventArgs.FieldValue)
			' Boxed Boolean Equals compares the flag itself: setting True over True skips the
			' Changed event, and True over False raises it.
			If Not loRow.Item("t03Col02").Equals(value) Then
				llRaiseChanged = True
			End If
			loRow.Item("t03Col02") = value
			If llRaiseChanged Then
				Me.Ont03Col02Changed(Me, New System.EventArgs())
			End If
		End Set
	End Property

	'Fields Event Args Classes
	'*************************************************************

	Public Class cTable03FieldChangingEventArgs
		Inherits FieldPropertyChangingEventArgs

		''' <summary>
		''' Accepts only a cTable03FieldNames value, which is why FieldChanging can cast the base
		''' Field back to that enum.
		''' </summary>
		Public Sub New(ByVal FieldProperty As cTable03FieldNames, ByVal Value As Object)
			MyBase.New(FieldProperty, Value)
		End Sub


		''' <summary>
		''' Typed view of the base Field, so one handler shared by several fields can switch on the
		''' enum.
		''' </summary>
		Public ReadOnly Property FieldChanging() As cTable03FieldNames
			Get
				Return CType(MyBase.Field, cTable03FieldNames)
			End Get
		End Property


	End Class

	Public Class cTable03FieldAccessingEventArgs
		Inherits FieldPropertyAccessingEventArgs

		''' <summary>
		''' Same pattern as the changing args: the constructor fixes the field type, and
		''' FieldAccessing casts it back.
		''' </summary>
		Public Sub New(ByVal FieldProperty As cTable03FieldNames, ByVal Value As Object)
			MyBase.New(FieldProperty, Value)
		End Sub

		Public ReadOnly Property FieldAccessing() As cTable03FieldNames
			Get
				Return CType(MyBase.Field, cTable03FieldNames)
			End Get
		End Property

	End Class

	'Fields Enumeration
	'*************************************************************
	Public Enum cTable03FieldNames
		''' <summary>
		''' Members carry implicit values 0 to 4 in declaration order, t03ID being 0 and
		''' CUSTOM_FIELD 4; inserting a member shifts the numbers of the ones after it.
		''' </summary>
		t03ID
		t01ID
		t03Col1
		t03Col02
		''' <summary>
		''' CUSTOM_FIELD has no column, property, descriptor or schema entry; it appears only in the
		''' enum map built by the shared constructor.
		''' </summary>
		CUSTOM_FIELD
	End Enum

	'Field Events Delegates
	'*************************************************************
	Public Delegate Sub cTable03FieldPropertyAccessingEventHandler(ByVal sender As Object, ByVal e As cTable03FieldAccessingEventArgs)
	''' <summary>
	''' Both delegates take the class-specific args, so Changing and Accessing handlers get the
	''' typed field enum without casting.
	''' </summary>
	Public Delegate Sub cTable03FieldPropertyChangingEventHandler(ByVal sender As Object, ByVal e As cTable03FieldChangingEventArgs)

	'Field Events Declarations
	'*************************************************************
	Public Custom Event t03IDChanged As System.EventHandler
		AddHandler(ByVal value As System.EventHandler)
			' Each custom event stores its handlers with the base class under a string key. The
			' same literal must appear in AddHandler, RemoveHandler and RaiseEvent, or raising
			' will not find the handlers that were added.
			Me.AddEventHandler("t03IDChanged", value)
		End AddHandler
		RemoveHandler(ByVal value As System.EventHandler)
			Me.RemoveEventHandler("t03IDChanged", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)
			' Looks the handler up by its key and invokes it only when one is registered, so
			' raising an event with no subscribers does nothing.
			Dim loHandler As System.EventHandler = CType(Me.GetEventHandler("t03IDChanged"), System.EventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	''' <summary>
	''' Private raiser called by the t03ID setter after the row write; the other On methods below
	''' follow the same one-line pattern.
	''' </summary>
	Private Sub Ont03IDChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent t03IDChanged(sender, e)
	End Sub

	Public Custom Event t01IDChanged As System.EventHandler
		AddHandler(ByVal value As System.EventHandler)
			Me.AddEventHandler("t01IDChanged", value)
		End AddHandler
		RemoveHandler(ByVal value As System.EventHandler)
			Me.RemoveEventHandler("t01IDChanged", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)
			Dim loHandler As System.EventHandler = CType(Me.GetEventHandler("t01IDChanged"), System.EventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	Private Sub Ont01IDChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent t01IDChanged(sender, e)
	End Sub

	Public Custom Event t03Col1Changed As System.EventHandler
		AddHandler(ByVal value As System.EventHandler)
			Me.AddEventHandler("t03Col1Changed", value)
		End AddHandler
		RemoveHandler(ByVal value As System.EventHandler)
			Me.RemoveEventHandler("t03Col1Changed", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)
			Dim loHandler As System.EventHandler = CType(Me.GetEventHandler("t03Col1Changed"), System.EventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	Private Sub Ont03Col1Changed(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent t03Col1Changed(sender, e)
	End Sub

	Public Custom Event t03Col02Changed As System.EventHandler
		AddHandler(ByVal value As System.EventHandler)
			Me.AddEventHandler("t03Col02Changed", value)
		End AddHandler
		RemoveHandler(ByVal value As System.EventHandler)
			Me.RemoveEventHandler("t03Col02Changed", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)
			Dim loHandler As System.EventHandler = CType(Me.GetEventHandler("t03Col02Changed"), System.EventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	Private Sub Ont03Col02Changed(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent t03Col02Changed(sender, e)
	End Sub

	Public Custom Event t03IDChanging As cTable03FieldPropertyChangingEventHandler
		AddHandler(ByVal value As cTable03FieldPropertyChangingEventHandler)
			' Changing events carry typed args that handlers may alter. They share the keyed
			' storage with the Changed and Accessing events, so each key string must stay unique
			' across all twelve events.
			Me.AddEventHandler("t03IDChanging", value)
		End AddHandler
		RemoveHandler(ByVal value As cTable03FieldPropertyChangingEventHandler)
			Me.RemoveEventHandler("t03IDChanging", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As cTable03FieldChangingEventArgs)
			Dim loHandler As cTable03FieldPropertyChangingEventHandler = CType(Me.GetEventHandler("t03IDChanging"), cTable03FieldPropertyChangingEventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	''' <summary>
	''' Called by the t03ID setter before the write; any FieldValue change a handler makes here is
	''' what gets stored.
	''' </summary>
	Private Sub Ont03IDChanging(ByVal sender As Object, ByVal e As cTable03FieldChangingEventArgs)
		RaiseEvent t03IDChanging(sender, e)
	End Sub

	Public Custom Event t01IDChanging As cTable03FieldPropertyChangingEventHandler
		AddHandler(ByVal value As cTable03FieldPropertyChangingEventHandler)
			Me.AddEventHandler("t01IDChanging", value)
		End AddHandler
		RemoveHandler(ByVal value As cTable03FieldPropertyChangingEventHandler)
			Me.RemoveEventHandler("t01IDChanging", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As cTable03FieldChangingEventArgs)
			Dim loHandler As cTable03FieldPropertyChangingEventHandler = CType(Me.GetEventHandler("t01IDChanging"), cTable03FieldPropertyChangingEventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	Private Sub Ont01IDChanging(ByVal sender As Object, ByVal e As cTable03FieldChangingEventArgs)
		RaiseEvent t01IDChanging(sender, e)
	End Sub

	Public Custom Event t03Col1Changing As cTable03FieldPropertyChangingEventHandler
		AddHandler(ByVal value As cTable03FieldPropertyChangingEventHandler)
			Me.AddEventHandler("t03Col1Changing", value)
		End AddHandler
		RemoveHandler(ByVal value As cTable03FieldPropertyChangingEventHandler)
			Me.RemoveEventHandler("t03Col1Changing", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As cTable03FieldChangingEventArgs)
			Dim loHandler As cTable03FieldPropertyChangingEventHandler = CType(Me.GetEventHandler("t03Col1Changing"), cTable03FieldPropertyChangingEventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	Private Sub Ont03Col1Changing(ByVal sender As Object, ByVal e As cTable03FieldChangingEventArgs)
		RaiseEvent t03Col1Changing(sender, e)
	End Sub

	Public Custom Event t03Col02Changing As cTable03FieldPropertyChangingEventHandler
		AddHandler(ByVal value As cTable03FieldPropertyChangingEventHandler)
			Me.AddEventHandler("t03Col02Changing", value)
		End AddHandler
		RemoveHandler(ByVal value As cTable03FieldPropertyChangingEventHandler)
			Me.RemoveEventHandler("t03Col02Changing", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As cTable03FieldChangingEventArgs)
			Dim loHandler As cTable03FieldPropertyChangingEventHandler = CType(Me.GetEventHandler("t03Col02Changing"), cTable03FieldPropertyChangingEventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	Private Sub Ont03Col02Changing(ByVal sender As Object, ByVal e As cTable03FieldChangingEventArgs)
		RaiseEvent t03Col02Changing(sender, e)
	End Sub

	Public Custom Event t03IDAccessing As cTable03FieldPropertyAccessingEventHandler
		AddHandler(ByVal value As cTable03FieldPropertyAccessingEventHandler)
			' Accessing events run on every property read, including reads made through the
			' property descriptors.
			Me.AddEventHandler("t03IDAccessing", value)
		End AddHandler
		RemoveHandler(ByVal value As cTable03FieldPropertyAccessingEventHandler)
			Me.RemoveEventHandler("t03IDAccessing", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As cTable03FieldAccessingEventArgs)
			Dim loHandler As cTable03FieldPropertyAccessingEventHandler = CType(Me.GetEventHandler("t03IDAccessing"), cTable03FieldPropertyAccessingEventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	''' <summary>
	''' Called by the t03ID getter; the args passed in are the ones whose ValueToReturn the getter
	''' returns.
	''' </summary>
	Private Sub Ont03IDAccessing(ByVal sender As Object, ByVal e As cTable03FieldAccessingEventArgs)
		RaiseEvent t03IDAccessing(sender, e)
	End Sub

	Public Custom Event t01IDAccessing As cTable03FieldPropertyAccessingEventHandler
		AddHandler(ByVal value As cTable03FieldPropertyAccessingEventHandler)
			Me.AddEventHandler("t01IDAccessing", value)
		End AddHandler
		RemoveHandler(ByVal value As cTable03FieldPropertyAccessingEventHandler)
			Me.RemoveEventHandler("t01IDAccessing", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As cTable03FieldAccessingEventArgs)
			Dim loHandler As cTable03FieldPropertyAccessingEventHandler = CType(Me.GetEventHandler("t01IDAccessing"), cTable03FieldPropertyAccessingEventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	Private Sub Ont01IDAccessing(ByVal sender As Object, ByVal e As cTable03FieldAccessingEventArgs)
		RaiseEvent t01IDAccessing(sender, e)
	End Sub

	Public Custom Event t03Col1Accessing As cTable03FieldPropertyAccessingEventHandler
		AddHandler(ByVal value As cTable03FieldPropertyAccessingEventHandler)
			Me.AddEventHandler("t03Col1Accessing", value)
		End AddHandler
		RemoveHandler(ByVal value As cTable03FieldPropertyAccessingEventHandler)
			Me.RemoveEventHandler("t03Col1Accessing", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As cTable03FieldAccessingEventArgs)
			Dim loHandler As cTable03FieldPropertyAccessingEventHandler = CType(Me.GetEventHandler("t03Col1Accessing"), cTable03FieldPropertyAccessingEventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	Private Sub Ont03Col1Accessing(ByVal sender As Object, ByVal e As cTable03FieldAccessingEventArgs)
		RaiseEvent t03Col1Accessing(sender, e)
	End Sub

	Public Custom Event t03Col02Accessing As cTable03FieldPropertyAccessingEventHandler
		AddHandler(ByVal value As cTable03FieldPropertyAccessingEventHandler)
			Me.AddEventHandler("t03Col02Accessing", value)
		End AddHandler
		RemoveHandler(ByVal value As cTable03FieldPropertyAccessingEventHandler)
			Me.RemoveEventHandler("t03Col02Accessing", value)
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal e As cTable03FieldAccessingEventArgs)
			Dim loHandler As cTable03FieldPropertyAccessingEventHandler = CType(Me.GetEventHandler("t03Col02Accessing"), cTable03FieldPropertyAccessingEventHandler)
			If loHandler IsNot Nothing Then
				loHandler.Invoke(sender, e)
			End If
		End RaiseEvent
	End Event

	''' <summary>
	''' Last of the per-field raisers; a new column would need its own three events and raisers in
	''' this same pattern.
	''' </summary>
	Private Sub Ont03Col02Accessing(ByVal sender As Object, ByVal e As cTable03FieldAccessingEventArgs)
		RaiseEvent t03Col02Accessing(sender, e)
	End Sub

	'Return the underlying Field Enumeration
	Public Overrides Function GetFieldEnumType() As Type
		' Reports cTable03FieldNames as this object's field enum, the same type used by every args
		' class and by the enum map.
		Return GetType(cTable03FieldNames)
	End Function

	'Part of the security model to allow custom security fields to be created on the cBusinessLayer (crafted) partial classes
	Protected Overrides Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As MicroFour.StrataFrame.Security.PermissionInfo) As CheckFieldSecurityEventArgsBase
		' Builds the typed security args; OnCheckFieldSecurity casts to exactly this generic type,
		' so the two methods must keep the same type argument.
		Return New CheckFieldSecurityEventArgs(Of cTable03FieldNames)(Field, CustomField, PermissionKey, Perm)
	End Function

	'Part of the security model to allow custom security fields to be created on the cBusinessLayer (crafted) partial classes
	Public Shadows Event CheckFieldSecurity(ByVal sender As Object, ByVal e As CheckFieldSecurityEventArgs(Of cTable03FieldNames))

	'Part of the security model to allow custom security fields to be created on the cBusinessLayer (crafted) partial classes
	Protected Overrides Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
		' Raises this class's own typed CheckFieldSecurity event, which shadows the base event.
		' The CType succeeds for args produced by CreateNewFieldSecurityEventArgs and throws
		' InvalidCastException for args of any other type.
		RaiseEvent CheckFieldSecurity(Me, CType(e, CheckFieldSecurityEventArgs(Of cTable03FieldNames)))
	End Sub

	'Create a PrimatyKey Fields String array
	'*************************************************************
	Private Shared _PrimaryKeyFields() As String = {"t03ID"}

	'Create fields descriptors and property descriptors
	'*************************************************************

#Region " Create PropertyDescriptors "

	''' <summary>
	''' Runs once per type, before the first instance or shared member is used, and fills every
	''' shared lookup that the override properties return; all instances then read these same
	''' objects.
	''' </summary>
	Shared Sub New()


		'This line is different in each business layer.  It is used by the ComponentType property of the descriptors
		'to figure out which BusinessLayer the fields/property descriptor are refering to.
		_ComponentType = GetType(cTable03)



		'Add each FieldPropertyDescriptor to the Shared Dictionary for references later.
		'*************************************************************
		_PropertyDescriptors = New PropertyDescriptorDictionary(9)
		' Keys are the property names; each descriptor calls the matching property, so reads and
		' writes made through binding raise the same Accessing and Changing events.
		_PropertyDescriptors.Add("t03ID", New Field_t03ID_Descriptor())
		_PropertyDescriptors.Add("t01ID", New Field_t01ID_Descriptor())
		_PropertyDescriptors.Add("t03Col1", New Field_t03Col1_Descriptor())
		_PropertyDescriptors.Add("t03Col02", New Field_t03Col02_Descriptor())

		'All Fields List
		_AllFieldsList = New List(Of String)(4)
		' Order matches AllFieldNames and CreateTableSchema.
		_AllFieldsList.Add("t03ID")
		_AllFieldsList.Add("t01ID")
		_AllFieldsList.Add("t03Col1")
		_AllFieldsList.Add("t03Col02")

		'Database field types
		_FieldDbTypes = New Dictionary(Of String, System.Data.DbType)(4)
		' Generic DbType per column, which must agree with the .NET column types in
		' CreateTableSchema.
		_FieldDbTypes.Add("t03ID", System.Data.DbType.Int32)
		_FieldDbTypes.Add("t01ID", System.Data.DbType.Int32)
		_FieldDbTypes.Add("t03Col1", System.Data.DbType.String)
		_FieldDbTypes.Add("t03Col02", System.Data.DbType.Boolean)

		'Enum To Name Dictionary
		_FieldEnums = New BusinessLayerFieldEnumDictionary(5)
		' Maps each name, CUSTOM_FIELD included, to its enum member for lookups by name.
		_FieldEnums.Add("t03ID", cTable03FieldNames.t03ID)
		_FieldEnums.Add("t01ID", cTable03FieldNames.t01ID)
		_FieldEnums.Add("t03Col1", cTable03FieldNames.t03Col1)
		_FieldEnums.Add("t03Col02", cTable03FieldNames.t03Col02)
		_FieldEnums.Add("CUSTOM_FIELD", cTable03FieldNames.CUSTOM_FIELD)

		'Field Lengths
		_FieldLengths = New Dictionary(Of String, Integer)(4)
		' The Int32 columns are 4 bytes and the Bit column 1; the string column is recorded at 50.
		_FieldLengths.Add("t03ID", 4)
		_FieldLengths.Add("t01ID", 4)
		_FieldLengths.Add("t03Col1", 50)
		_FieldLengths.Add("t03Col02", 1)

		'Native Database field types
		_FieldNativeDbTypes = New Dictionary(Of String, Integer)(4)
		' SqlDbType members go into an Integer-valued dictionary. Enum-to-Integer is a widening
		' conversion, so Option Strict allows it, and the stored numbers are the enum's underlying
		' values.
		_FieldNativeDbTypes.Add("t03ID", System.Data.SqlDbType.Int)
		_FieldNativeDbTypes.Add("t01ID", System.Data.SqlDbType.Int)
		_FieldNativeDbTypes.Add("t03Col1", System.Data.SqlDbType.NVarChar)
		_FieldNativeDbTypes.Add("t03Col02", System.Data.SqlDbType.Bit)

		'Permission Keys Dictionary
		_FieldPermissionKeys = New Dictionary(Of String, String)(4)

	End Sub

	'This variable is used to check if the custom properties were created the first time
	'*************************************************************
	Private Shared _AreCustomDescriptorsEvaluated As Boolean = False

	'Property descriptors dictionary and component type
	'*************************************************************
	Private Shared _PropertyDescriptors As PropertyDescriptorDictionary
	Private Shared _ComponentType As System.Type

	''' <summary>
	''' Returns the shared flag's old value and sets it to True. The very first read in the process
	''' returns False, and every later read, from any instance, returns True, so reading this
	''' property changes state.
	''' </summary>
	Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
		Get
			Dim llReturn As Boolean = _AreCustomDescriptorsEvaluated
			_AreCustomDescriptorsEvaluated = True
			Return llReturn
		End Get
	End Property

	Protected Overrides ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary
		Get
			' Returns the shared descriptor dictionary filled in the shared constructor.
			Return _PropertyDescriptors
		End Get
	End Property

	'Private classes that implement the properties for each field
	'*************************************************************

	Private Class Field_t03ID_Descriptor
		Inherits FieldPropertyDescriptor

		''' <summary>
		''' Set in the constructor to the field's .NET type, matching the property's declared type.
		''' </summary>
		Private _PropertyType As System.Type

		Public Sub New()
			MyBase.New("t03ID")
			_PropertyType = GetType(System.Int32)
		End Sub

		'*************************************************************
		Public Overrides Function GetValue(ByVal component As Object) As Object
			' The component must be a cTable03, or the cast throws InvalidCastException; the read
			' goes through the property getter and its Accessing event.
			Return CType(component, cTable03).t03ID
		End Function

		'*************************************************************
		Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
			' Goes through the property setter, so Changing and Changed fire; CType of Nothing to
			' Int32 gives 0, so a Nothing value stores 0.
			CType(component, cTable03).t03ID = CType(Value, Int32)
		End Sub

		'*************************************************************
		Public Overrides ReadOnly Property PropertyType() As System.Type
			Get
				Return _PropertyType
			End Get
		End Property

		Public Overrides ReadOnly Property ComponentType() As System.Type
			Get
				' Shared value assigned at the start of the shared constructor, so every
				' descriptor reports cTable03.
				Return _ComponentType
			End Get
		End Property

	End Class

	Private Class Field_t01ID_Descriptor
		Inherits FieldPropertyDescriptor

		Private _PropertyType As System.Type

		Public Sub New()
			MyBase.New("t01ID")
			_PropertyType = GetType(System.Int32)
		End Sub

		'*************************************************************
		Public Overrides Function GetValue(ByVal component As Object) As Object
			Return CType(component, cTable03).t01ID
		End Function

		'*************************************************************
		Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
			' Same descriptor pattern for t01ID; a Nothing value becomes 0 through CType before it
			' reaches the setter.
			CType(component, cTable03).t01ID = CType(Value, Int32)
		End Sub

		'*************************************************************
		Public Overrides ReadOnly Property PropertyType() As System.Type
			Get
				Return _PropertyType
			End Get
		End Property

		Public Overrides ReadOnly Property ComponentType() As System.Type
			Get
				Return _ComponentType
			End Get
		End Property

	End Class

	Private Class Field_t03Col1_Descriptor
		Inherits FieldPropertyDescriptor

		Private _PropertyType As System.Type

		Public Sub New()
			MyBase.New("t03Col1")
			_PropertyType = GetType(System.String)
		End Sub

		'*************************************************************
		Public Overrides Function GetValue(ByVal component As Object) As Object
			Return CType(component, cTable03).t03Col1
		End Function

		'*************************************************************
		Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
			' CType of Nothing to String stays Nothing, and that is passed to the setter as it is.
			CType(component, cTable03).t03Col1 = CType(Value, String)
		End Sub

		'*************************************************************
		Public Overrides ReadOnly Property PropertyType() As System.Type
			Get
				Return _PropertyType
			End Get
		End Property

		Public Overrides ReadOnly Property ComponentType() As System.Type
			Get
				Return _ComponentType
			End Get
		End Property

	End Class

	Private Class Field_t03Col02_Descriptor
		Inherits FieldPropertyDescriptor

		Private _PropertyType As System.Type

		Public Sub New()
			MyBase.New("t03Col02")
			_PropertyType = GetType(System.Boolean)
		End Sub

		'*************************************************************
		Public Overrides Function GetValue(ByVal component As Object) As Object
			Return CType(component, cTable03).t03Col02
		End Function

		'*************************************************************
		Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
			' CType of Nothing to Boolean gives False, so a Nothing value stores False through the
			' setter.
			CType(component, cTable03).t03Col02 = CType(Value, Boolean)
		End Sub

		'*************************************************************
		Public Overrides ReadOnly Property PropertyType() As System.Type
			Get
				Return _PropertyType
			End Get
		End Property

		Public Overrides ReadOnly Property ComponentType() As System.Type
			Get
				Return _ComponentType
			End Get
		End Property

	End Class

#End Region

	'Creates the fields lists
	'*************************************************************

	'All Fields List
	Private Shared _AllFieldsList As List(Of String)

	'Database field types
	Private Shared _FieldDbTypes As Dictionary(Of String, System.Data.DbType)

	'Enum To Name Dictionary
	Private Shared _FieldEnums As BusinessLayerFieldEnumDictionary

	'Field Lengths
	Private Shared _FieldLengths As Dictionary(Of String, Integer)

	'Native Database field types
	Private Shared _FieldNativeDbTypes As Dictionary(Of String, Integer)

	'Permission Keys Dictionary
	Private Shared _FieldPermissionKeys As Dictionary(Of String, String)

End Class
End Namespace
