' Maps rows of table Table04 in schema M04 of database TestDB onto a typed business object with
' four fields: t04ID (the primary key), t01ID, t04Col1 and t04Col2. Each typed property reads or
' writes the base class's CurrentRow, raising an Accessing event on each read and Changing then
' Changed events on each write, so subscribers can replace values in both directions. Shared
' lookup tables, built once in the shared constructor, give each field's name, DbType, native SQL
' type, length and enum member. A PropertyDescriptor per field sends data binding through the same
' typed properties, and every constructor subscribes the rule and default-value handlers before
' the object is used.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports MicroFour.StrataFrame
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.Exceptions
Imports MicroFour.StrataFrame.Resources

Namespace M04
	''' <summary>
	''' Serializable, so an instance can be rebuilt through the protected SerializationInfo
	''' constructor further down, which also re-subscribes the handlers.
	''' </summary>
	<Serializable()> _
	Public Class cTable04
		Inherits MicroFour.StrataFrame.Business.BusinessLayer
#Region " Designer Code "
		''' <summary>
		''' Holds designer-created components; Dispose releases them only when the object is
		''' disposed explicitly, not during finalization.
		''' </summary>
		Private components As System.ComponentModel.IContainer
		
		<System.Diagnostics.DebuggerNonUserCode()> _
		Protected Overrides Sub Dispose(ByVal disposing As Boolean) 
			' The components are released before the base class is disposed, so any of them that
			' depends on base state still finds it intact.
			If disposing AndAlso components IsNot Nothing Then 
				components.Dispose()
			End If
			MyBase.Dispose(disposing)
		End Sub
		<System.Diagnostics.DebuggerNonUserCode()> _
		Private Sub InitializeComponent()
			
		End Sub
#End Region
#Region " Properties "
		''' <summary>
		''' These overrides only forward to the base class; the attributes hide RequiredFields and
		''' ParentRelationship from the property grid and keep the designer from serializing them.
		''' </summary>
		<Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Overrides Property RequiredFields() As RequiredFieldsCollection
			Get
				Return MyBase.RequiredFields
			End Get
			Set
				MyBase.RequiredFields = Value
			End Set
		End Property		
		<Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Overrides Property ParentRelationship() As IBusinessParentRelationship
			Get
				Return MyBase.ParentRelationship
			End Get
			Set(ByVal Value As IBusinessParentRelationship)
				MyBase.ParentRelationship = Value
			End Set
		End Property
		''' <summary>
		''' Bracketed column list in the same order as CreateTableSchema and the field enum (t04ID,
		''' t01ID, t04Col1, t04Col2); a column added to the table needs an entry in each of these.
		''' </summary>
		Protected Overrides ReadOnly Property AllFieldNames() As String
			Get
				Return "[t04ID],[t01ID],[t04Col1],[t04Col2]"
			End Get
		End Property
		Public Overrides ReadOnly Property Database() As String
			Get
				Return "TestDB"
			End Get
		End Property
		''' <summary>
		''' Shared array returned by reference from PrimaryKeyFields, so every instance sees the
		''' same single key column, t04ID.
		''' </summary>
		Shared _PrimaryKeyFields() As String = {"t04ID"}
		Public Overrides ReadOnly Property PrimaryKeyFields() As String()
			Get
				Return _PrimaryKeyFields
			End Get
		End Property
		Public Overrides ReadOnly Property TableName() As String
			Get
				Return "Table04"
			End Get
		End Property
		Public Overrides ReadOnly Property TableSchema() As String
			Get
				Return "M04"
			End Get
		End Property
		''' <summary>
		''' Builds the in-memory column layout. Columns(3) declares four slots (indexes 0 to 3), and
		''' the .NET types must match the casts in the typed property getters: Integer for both ids,
		''' String for t04Col1, Boolean for t04Col2.
		''' </summary>
		Protected Overrides Function CreateTableSchema() As DataColumn()
			Dim Columns(3) As DataColumn
			Columns(0) = New DataColumn("t04ID", GetType(Integer))
			Columns(1) = New DataColumn("t01ID", GetType(Integer))
			Columns(2) = New DataColumn("t04Col1", GetType(String))
			Columns(3) = New DataColumn("t04Col2", GetType(Boolean))
			Return Columns
		End Function
		''' <summary>
		''' These overloads narrow the base AddBrokenRule calls to this table's field enum or to a
		''' raw field name; each forwards its arguments unchanged.
		''' </summary>
		Protected Overloads Sub AddBrokenRule(ByVal Field As cTable04FieldNames, ByVal ErrorMessage As String)
			MyBase.AddBrokenRule(Field, ErrorMessage)
		End Sub
		Protected Overloads Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
			MyBase.AddBrokenRule(FieldName, ErrorMessage)
		End Sub
		Protected Overloads Sub AddBrokenRuleByKey(ByVal Field As cTable04FieldNames, ByVal ErrorMessageKey As String)
			MyBase.AddBrokenRuleByKey(Field, ErrorMessageKey)
		End Sub
		Protected Overloads Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
			MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
		End Sub
		''' <summary>
		''' The shared lookup fields below stay Nothing until the shared constructor runs, which
		''' happens before the first instance exists or any shared member is used. Their property
		''' getters just return them.
		''' </summary>
		Shared _AllFieldsList As System.Collections.Generic.List(Of String)
		Public Overrides ReadOnly Property AllFieldsList() As System.Collections.Generic.List(Of String)
			Get
				Return _AllFieldsList
			End Get
		End Property
		Shared _FieldDbTypes As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
		Public Overrides ReadOnly Property FieldDbTypes() As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
			Get
				Return _FieldDbTypes
			End Get
		End Property
		''' <summary>
		''' Unlike the other lookups, this map also holds CUSTOM_FIELD, so it has five entries while
		''' the per-column lookups have four.
		''' </summary>
		Shared _FieldEnums As BusinessLayerFieldEnumDictionary
		Public Overrides ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
			Get
				Return _FieldEnums
			End Get
		End Property
		Shared _FieldLengths As System.Collections.Generic.Dictionary(Of String, Integer)
		Public Overrides ReadOnly Property FieldLengths() As System.Collections.Generic.Dictionary(Of String, Integer)
			Get
				Return _FieldLengths
			End Get
		End Property
		Shared _FieldNativeDbTypes As System.Collections.Generic.Dictionary(Of String, Integer)
		Public Overrides ReadOnly Property FieldNativeDbTypes() As System.Collections.Generic.Dictionary(Of String, Integer)
			Get
				Return _FieldNativeDbTypes
			End Get
		End Property
		''' <summary>
		''' Created empty in the shared constructor, so no field has a permission key here.
		''' </summary>
		Shared _FieldPermissionKeys As System.Collections.Generic.Dictionary(Of String, String)
		Public Overrides ReadOnly Property FieldPermissionKeys() As System.Collections.Generic.Dictionary(Of String, String)
			Get
				Return _FieldPermissionKeys
			End Get
		End Property
		''' <summary>
		''' Every typed property below follows one shape. The getter reads the raw column, wraps it
		''' in an Accessing event argument and returns e.ValueToReturn, so a handler can substitute
		''' the value seen by callers. The column must hold a value convertible to Integer; CInt
		''' throws on DBNull.
		''' </summary>
		<MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), Browsable(False), Description(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Property t04ID() As Integer
			Get
				Dim Value As Integer = CInt(CurrentRow("t04ID"))
				' With no t04IDAccessing subscriber, ValueToReturn is expected to remain the value
				' read from the row, so the getter returns the column value unchanged.
				Dim e As New cTable04FieldAccessingEventArgs(cTable04FieldNames.t04ID, Value)
				Ont04IDAccessing(Me, e)
				Return CInt(e.ValueToReturn)
			End Get
			Set(ByVal Value As Integer)
				' The Changing event fires before the row is touched, so a handler can rewrite
				' e.FieldValue; the setter then stores that rewritten value, not the one the
				' caller passed in.
				Dim e As New cTable04FieldChangingEventArgs(cTable04FieldNames.t04ID, Value)
				Dim ValueChanged As Boolean = False
				With CurrentRow
					Ont04IDChanging(Me, e)
					Value = CInt(e.FieldValue)
					' Compares boxed values: a stored 5 against a new 5 leaves ValueChanged False,
					' while a stored DBNull against 5 counts as a change.
					If Not .Item("t04ID").Equals(Value) Then ValueChanged = True
					' The column is written even when the value is equal, but t04IDChanged fires
					' only for a real change, so setting 5 over 5 raises t04IDChanging and nothing
					' after it.
					.Item("t04ID") = Value
					If ValueChanged Then Ont04IDChanged(Me, New EventArgs)
				End With
			End Set
		End Property	
		<MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), Browsable(False), Description(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Property t01ID() As Integer
			Get
				' Same read path as t04ID; a DBNull in t01ID makes CInt throw before any handler
				' runs.
				Dim Value As Integer = CInt(CurrentRow("t01ID"))
				Dim e As New cTable04FieldAccessingEventArgs(cTable04FieldNames.t01ID, Value)
				Ont01IDAccessing(Me, e)
				Return CInt(e.ValueToReturn)
			End Get
			Set(ByVal Value As Integer)
				' Written by cTable04_SetDefaultValues too, so a default assignment raises
				' t01IDChanging and, when the stored value is not already 0, t01IDChanged.
				Dim e As New cTable04FieldChangingEventArgs(cTable04FieldNames.t01ID, Value)
				Dim ValueChanged As Boolean = False
				With CurrentRow
					Ont01IDChanging(Me, e)
					Value = CInt(e.FieldValue)
					If Not .Item("t01ID").Equals(Value) Then ValueChanged = True
					.Item("t01ID") = Value
					If ValueChanged Then Ont01IDChanged(Me, New EventArgs)
				End With
			End Set
		End Property	
		<MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), Browsable(False), Description(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Property t04Col1() As String
			Get
				' CStr turns DBNull into an exception but turns Nothing into Nothing, so the
				' string field needs a real value or DBNull-free data.
				Dim Value As String = CStr(CurrentRow("t04Col1"))
				Dim e As New cTable04FieldAccessingEventArgs(cTable04FieldNames.t04Col1, Value)
				Ont04Col1Accessing(Me, e)
				Return CStr(e.ValueToReturn)
			End Get
			Set(ByVal Value As String)
				Dim e As New cTable04FieldChangingEventArgs(cTable04FieldNames.t04Col1, Value)
				Dim ValueChanged As Boolean = False
				With CurrentRow
					Ont04Col1Changing(Me, e)
					Value = CStr(e.FieldValue)
					' String Equals compares by value, so assigning "abc" over "abc" raises no
					' t04Col1Changed, while "abc" over "abd" does.
					If Not .Item("t04Col1").Equals(Value) Then ValueChanged = True
					.Item("t04Col1") = Value
					If ValueChanged Then Ont04Col1Changed(Me, New EventArgs)
				End With
			End Set
		End Property	
		<MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), Browsable(False), Description(""), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Property t04Col2() As Boolean
			Get
				' CBool on the stored bit value; handlers on t04Col2Accessing may return any
				' object that CBool can convert.
				Dim Value As Boolean = CBool(CurrentRow("t04Col2"))
				Dim e As New cTable04FieldAccessingEventArgs(cTable04FieldNames.t04Col2, Value)
				Ont04Col2Accessing(Me, e)
				Return CBool(e.ValueToReturn)
			End Get
			Set(ByVal Value As Boolean)
				Dim e As New cTable04FieldChangingEventArgs(cTable04FieldNames.t04Col2, Value)
				Dim ValueChanged As Boolean = False
				With CurrentRow
					Ont04Col2Changing(Me, e)
					' If a Changing handler puts a non-Boolean into e.FieldValue, CBool converts
					' it (for example 0 becomes False) or throws before the row is written.
					Value = CBool(e.FieldValue)
					If Not .Item("t04Col2").Equals(Value) Then ValueChanged = True
					.Item("t04Col2") = Value
					If ValueChanged Then Ont04Col2Changed(Me, New EventArgs)
				End With
			End Set
		End Property	
#End Region
#Region " Events "
		''' <summary>
		''' Each custom event keeps its handlers in the base class's handler store under a string
		''' key. The same literal must appear in AddHandler, RemoveHandler and RaiseEvent, or
		''' subscribers are silently never called. Shadows hides any base member with the same name.
		''' </summary>
		Public Shadows Custom Event t04IDChanged As EventHandler
			AddHandler(ByVal value As EventHandler)
				AddEventHandler("t04IDChanged", value)
			End AddHandler
			RemoveHandler(ByVal value As EventHandler)
				RemoveEventHandler("t04IDChanged", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
				' GetEventHandler returns Nothing when nobody subscribed, so the check below makes
				' raising with no subscribers a no-op.
				Dim handler As EventHandler = CType(GetEventHandler("t04IDChanged"), EventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		''' <summary>
		''' Private raise helper called by the t04ID setter only after the stored value has actually
		''' changed.
		''' </summary>
		Private Overloads Sub Ont04IDChanged(ByVal sender As Object, ByVal e As EventArgs)
			RaiseEvent t04IDChanged(sender, e)
		End Sub	
		Public Shadows Custom Event t01IDChanged As EventHandler
			AddHandler(ByVal value As EventHandler)
				AddEventHandler("t01IDChanged", value)
			End AddHandler
			RemoveHandler(ByVal value As EventHandler)
				RemoveEventHandler("t01IDChanged", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
				Dim handler As EventHandler = CType(GetEventHandler("t01IDChanged"), EventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		Private Overloads Sub Ont01IDChanged(ByVal sender As Object, ByVal e As EventArgs)
			RaiseEvent t01IDChanged(sender, e)
		End Sub	
		Public Shadows Custom Event t04Col1Changed As EventHandler
			AddHandler(ByVal value As EventHandler)
				AddEventHandler("t04Col1Changed", value)
			End AddHandler
			RemoveHandler(ByVal value As EventHandler)
				RemoveEventHandler("t04Col1Changed", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
				Dim handler As EventHandler = CType(GetEventHandler("t04Col1Changed"), EventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		Private Overloads Sub Ont04Col1Changed(ByVal sender As Object, ByVal e As EventArgs)
			RaiseEvent t04Col1Changed(sender, e)
		End Sub	
		Public Shadows Custom Event t04Col2Changed As EventHandler
			AddHandler(ByVal value As EventHandler)
				AddEventHandler("t04Col2Changed", value)
			End AddHandler
			RemoveHandler(ByVal value As EventHandler)
				RemoveEventHandler("t04Col2Changed", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
				Dim handler As EventHandler = CType(GetEventHandler("t04Col2Changed"), EventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		Private Overloads Sub Ont04Col2Changed(ByVal sender As Object, ByVal e As EventArgs)
			RaiseEvent t04Col2Changed(sender, e)
		End Sub	
		''' <summary>
		''' The Changing events use the table-specific delegate so handlers receive
		''' cTable04FieldChangingEventArgs and can both read FieldChanging and overwrite FieldValue
		''' before the write.
		''' </summary>
		Public Shadows Custom Event t04IDChanging As cTable04FieldPropertyChangingEventHandler
			AddHandler(ByVal value As cTable04FieldPropertyChangingEventHandler)
				AddEventHandler("t04IDChanging", value)
			End AddHandler
			RemoveHandler(ByVal value As cTable04FieldPropertyChangingEventHandler)
				RemoveEventHandler("t04IDChanging", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As cTable04FieldChangingEventArgs)
				Dim handler As cTable04FieldPropertyChangingEventHandler = CType(GetEventHandler("t04IDChanging"), cTable04FieldPropertyChangingEventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		''' <summary>
		''' Called by the t04ID setter before the row is written; this is the only place its
		''' argument's FieldValue can be changed for that write.
		''' </summary>
		Private Overloads Sub Ont04IDChanging(ByVal sender As Object, ByVal e As cTable04FieldChangingEventArgs)
			RaiseEvent t04IDChanging(sender, e)
		End Sub	
		Public Shadows Custom Event t01IDChanging As cTable04FieldPropertyChangingEventHandler
			AddHandler(ByVal value As cTable04FieldPropertyChangingEventHandler)
				AddEventHandler("t01IDChanging", value)
			End AddHandler
			RemoveHandler(ByVal value As cTable04FieldPropertyChangingEventHandler)
				RemoveEventHandler("t01IDChanging", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As cTable04FieldChangingEventArgs)
				Dim handler As cTable04FieldPropertyChangingEventHandler = CType(GetEventHandler("t01IDChanging"), cTable04FieldPropertyChangingEventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		Private Overloads Sub Ont01IDChanging(ByVal sender As Object, ByVal e As cTable04FieldChangingEventArgs)
			RaiseEvent t01IDChanging(sender, e)
		End Sub	
		Public Shadows Custom Event t04Col1Changing As cTable04FieldPropertyChangingEventHandler
			AddHandler(ByVal value As cTable04FieldPropertyChangingEventHandler)
				AddEventHandler("t04Col1Changing", value)
			End AddHandler
			RemoveHandler(ByVal value As cTable04FieldPropertyChangingEventHandler)
				RemoveEventHandler("t04Col1Changing", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As cTable04FieldChangingEventArgs)
				Dim handler As cTable04FieldPropertyChangingEventHandler = CType(GetEventHandler("t04Col1Changing"), cTable04FieldPropertyChangingEventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		Private Overloads Sub Ont04Col1Changing(ByVal sender As Object, ByVal e As cTable04FieldChangingEventArgs)
			RaiseEvent t04Col1Changing(sender, e)
		End Sub	
		Public Shadows Custom Event t04Col2Changing As cTable04FieldPropertyChangingEventHandler
			AddHandler(ByVal value As cTable04FieldPropertyChangingEventHandler)
				AddEventHandler("t04Col2Changing", value)
			End AddHandler
			RemoveHandler(ByVal value As cTable04FieldPropertyChangingEventHandler)
				RemoveEventHandler("t04Col2Changing", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As cTable04FieldChangingEventArgs)
				Dim handler As cTable04FieldPropertyChangingEventHandler = CType(GetEventHandler("t04Col2Changing"), cTable04FieldPropertyChangingEventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		Private Overloads Sub Ont04Col2Changing(ByVal sender As Object, ByVal e As cTable04FieldChangingEventArgs)
			RaiseEvent t04Col2Changing(sender, e)
		End Sub	
		''' <summary>
		''' The Accessing events are raised on every property read, including reads made through the
		''' property descriptors during data binding, so their handlers run often and should stay
		''' cheap.
		''' </summary>
		Public Shadows Custom Event t04IDAccessing As cTable04FieldPropertyAccessingEventHandler
			AddHandler(ByVal value As cTable04FieldPropertyAccessingEventHandler)
				AddEventHandler("t04IDAccessing", value)
			End AddHandler
			RemoveHandler(ByVal value As cTable04FieldPropertyAccessingEventHandler)
				RemoveEventHandler("t04IDAccessing", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As cTable04FieldAccessingEventArgs)
				Dim handler As cTable04FieldPropertyAccessingEventHandler = CType(GetEventHandler("t04IDAccessing"), cTable04FieldPropertyAccessingEventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		''' <summary>
		''' Called from the t04ID getter; whatever a handler leaves in e.ValueToReturn is cast with
		''' CInt and returned to the caller.
		''' </summary>
		Private Overloads Sub Ont04IDAccessing(ByVal sender As Object, ByVal e As cTable04FieldAccessingEventArgs)
			RaiseEvent t04IDAccessing(sender, e)
		End Sub	
		Public Shadows Custom Event t01IDAccessing As cTable04FieldPropertyAccessingEventHandler
			AddHandler(ByVal value As cTable04FieldPropertyAccessingEventHandler)
				AddEventHandler("t01IDAccessing", value)
			End AddHandler
			RemoveHandler(ByVal value As cTable04FieldPropertyAccessingEventHandler)
				RemoveEventHandler("t01IDAccessing", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As cTable04FieldAccessingEventArgs)
				Dim handler As cTable04FieldPropertyAccessingEventHandler = CType(GetEventHandler("t01IDAccessing"), cTable04FieldPropertyAccessingEventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		Private Overloads Sub Ont01IDAccessing(ByVal sender As Object, ByVal e As cTable04FieldAccessingEventArgs)
			RaiseEvent t01IDAccessing(sender, e)
		End Sub	
		Public Shadows Custom Event t04Col1Accessing As cTable04FieldPropertyAccessingEventHandler
			AddHandler(ByVal value As cTable04FieldPropertyAccessingEventHandler)
				AddEventHandler("t04Col1Accessing", value)
			End AddHandler
			RemoveHandler(ByVal value As cTable04FieldPropertyAccessingEventHandler)
				RemoveEventHandler("t04Col1Accessing", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As cTable04FieldAccessingEventArgs)
				Dim handler As cTable04FieldPropertyAccessingEventHandler = CType(GetEventHandler("t04Col1Accessing"), cTable04FieldPropertyAccessingEventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		Private Overloads Sub Ont04Col1Accessing(ByVal sender As Object, ByVal e As cTable04FieldAccessingEventArgs)
			RaiseEvent t04Col1Accessing(sender, e)
		End Sub	
		Public Shadows Custom Event t04Col2Accessing As cTable04FieldPropertyAccessingEventHandler
			AddHandler(ByVal value As cTable04FieldPropertyAccessingEventHandler)
				AddEventHandler("t04Col2Accessing", value)
			End AddHandler
			RemoveHandler(ByVal value As cTable04FieldPropertyAccessingEventHandler)
				RemoveEventHandler("t04Col2Accessing", value)
			End RemoveHandler
			RaiseEvent(ByVal sender As Object, ByVal e As cTable04FieldAccessingEventArgs)
				Dim handler As cTable04FieldPropertyAccessingEventHandler = CType(GetEventHandler("t04Col2Accessing"), cTable04FieldPropertyAccessingEventHandler)
				If handler IsNot Nothing Then handler(sender, e)
			End RaiseEvent
		End Event
		Private Overloads Sub Ont04Col2Accessing(ByVal sender As Object, ByVal e As cTable04FieldAccessingEventArgs)
			RaiseEvent t04Col2Accessing(sender, e)
		End Sub	
#End Region
#Region " Field Enum "
		''' <summary>
		''' Lets the base class map field names to this table's enum, the same type used by the
		''' event arguments and the security arguments.
		''' </summary>
		Public Overrides Function GetFieldEnumType() As System.Type
		    Return GetType(cTable04FieldNames)
		End Function
		''' <summary>
		''' Creates the generic security argument typed to cTable04FieldNames; OnCheckFieldSecurity
		''' depends on receiving exactly this type.
		''' </summary>
		Protected Overrides Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As MicroFour.StrataFrame.Security.PermissionInfo) As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase
			Return New CheckFieldSecurityEventArgs(Of cTable04FieldNames)(Field, CustomField, PermissionKey, Perm)
		End Function
		Public Event CheckFieldSecurity(ByVal sender As Object, ByVal e As CheckFieldSecurityEventArgs(Of cTable04FieldNames))
		''' <summary>
		''' The cast succeeds for arguments built by CreateNewFieldSecurityEventArgs; an argument of
		''' any other type makes CType throw InvalidCastException.
		''' </summary>
		Protected Overrides Sub OnCheckFieldSecurity(ByVal e As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase)
			RaiseEvent CheckFieldSecurity(Me, CType(e, CheckFieldSecurityEventArgs(Of cTable04FieldNames)))
		End Sub
		''' <summary>
		''' Members 0 to 3 follow the column order of CreateTableSchema and AllFieldNames;
		''' CUSTOM_FIELD (4) has no column and appears only in the field-enum lookup.
		''' </summary>
		Public Enum cTable04FieldNames As Integer
			t04ID = 0
			t01ID = 1
			t04Col1 = 2
			t04Col2 = 3
			CUSTOM_FIELD = 4
		End Enum
#End Region
#Region " PropertyDescriptor "
		''' <summary>
		''' Shared by all instances and read through AreCustomDescriptorsEvaluated, which flips it
		''' to True on first read.
		''' </summary>
		Shared _AreCustomDescriptorsEvaluated As Boolean = False
		Shared Sub New() 'These Need to be defined outside of the shared initializer because ComponentType cannot be evaluated within one.
			' Four descriptors are added, keyed by the property name exactly as the typed
			' properties spell it.
			_PropertyDescriptors = New PropertyDescriptorDictionary(9)
			_PropertyDescriptors.Add("t04ID", New Field_t04ID_Descriptor)
			_PropertyDescriptors.Add("t01ID", New Field_t01ID_Descriptor)
			_PropertyDescriptors.Add("t04Col1", New Field_t04Col1_Descriptor)
			_PropertyDescriptors.Add("t04Col2", New Field_t04Col2_Descriptor)
			' Insertion order gives the field order t04ID, t01ID, t04Col1, t04Col2, matching the
			' enum values 0 to 3.
			_AllFieldsList = New List(Of String)(4)
			_AllFieldsList.Add("t04ID")
			_AllFieldsList.Add("t01ID")
			_AllFieldsList.Add("t04Col1")
			_AllFieldsList.Add("t04Col2")
			_FieldDbTypes = New System.Collections.Generic.Dictionary(Of String, System.Data.DbType)(4)
			_FieldDbTypes.Add("t04ID", System.Data.DbType.Int32)
			_FieldDbTypes.Add("t01ID", System.Data.DbType.Int32)
			_FieldDbTypes.Add("t04Col1", System.Data.DbType.String)
			_FieldDbTypes.Add("t04Col2", System.Data.DbType.Boolean)
			_FieldEnums = New BusinessLayerFieldEnumDictionary(5)
			_FieldEnums.Add("t04ID", cTable04FieldNames.t04ID)
			_FieldEnums.Add("t01ID", cTable04FieldNames.t01ID)
			_FieldEnums.Add("t04Col1", cTable04FieldNames.t04Col1)
			_FieldEnums.Add("t04Col2", cTable04FieldNames.t04Col2)
			_FieldEnums.Add("CUSTOM_FIELD", cTable04FieldNames.CUSTOM_FIELD)
			_FieldLengths = New System.Collections.Generic.Dictionary(Of String, Integer)(4)
			' Lengths per field: 4 for each id, 50 for t04Col1 and 1 for t04Col2.
			_FieldLengths.Add("t04ID", 4)
			_FieldLengths.Add("t01ID", 4)
			_FieldLengths.Add("t04Col1", 50)
			_FieldLengths.Add("t04Col2", 1)
			_FieldNativeDbTypes = New System.Collections.Generic.Dictionary(Of String, Integer)(4)
			' SqlDbType members are stored widened to Integer because the dictionary's value type
			' is Integer.
			_FieldNativeDbTypes.Add("t04ID", System.Data.SqlDbType.Int)
			_FieldNativeDbTypes.Add("t01ID", System.Data.SqlDbType.Int)
			_FieldNativeDbTypes.Add("t04Col1", System.Data.SqlDbType.NVarChar)
			_FieldNativeDbTypes.Add("t04Col2", System.Data.SqlDbType.Bit)
			_FieldPermissionKeys = New System.Collections.Generic.Dictionary(Of String, String)(4)
		End Sub
		''' <summary>
		''' Binding descriptor for t04ID. GetValue and SetValue go through the typed property, so
		''' bound controls trigger the same Accessing, Changing and Changed events as code does.
		''' SetValue uses CInt, so a Nothing value becomes 0.
		''' </summary>
		Private Class Field_t04ID_Descriptor
			Inherits FieldPropertyDescriptor
			''' <summary>
			''' Per-instance copy of the reported property type; it must agree with the typed
			''' property, here Integer.
			''' </summary>
			Private _PropertyType As Type = GetType(Integer)
			Public Sub New()
				MyBase.New("t04ID")
			End Sub
			Public Overrides Function GetValue(ByVal component As Object) As Object
				Return CType(component, cTable04).t04ID
			End Function
			Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
				CType(component, cTable04).t04ID = CInt(Value)
			End Sub
			Public Overrides ReadOnly Property PropertyType() As System.Type
				Get
					Return _PropertyType
				End Get
			End Property
			''' <summary>
			''' Every descriptor reports the shared _ComponentType, cTable04.
			''' </summary>
			Public Overrides ReadOnly Property ComponentType() As System.Type
				Get
					Return _ComponentType
				End Get
			End Property
		End Class
		''' <summary>
		''' Same pattern as the t04ID descriptor, bound to t01ID; CInt(Nothing) sets 0.
		''' </summary>
		Private Class Field_t01ID_Descriptor
			Inherits FieldPropertyDescriptor
			Private _PropertyType As Type = GetType(Integer)
			Public Sub New()
				MyBase.New("t01ID")
			End Sub
			Public Overrides Function GetValue(ByVal component As Object) As Object
				Return CType(component, cTable04).t01ID
			End Function
			Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
				CType(component, cTable04).t01ID = CInt(Value)
			End Sub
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
		''' <summary>
		''' Binding descriptor for t04Col1; CStr passes Nothing through, so clearing a bound control
		''' can store Nothing in the row.
		''' </summary>
		Private Class Field_t04Col1_Descriptor
			Inherits FieldPropertyDescriptor
			Private _PropertyType As Type = GetType(String)
			Public Sub New()
				MyBase.New("t04Col1")
			End Sub
			Public Overrides Function GetValue(ByVal component As Object) As Object
				Return CType(component, cTable04).t04Col1
			End Function
			Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
				CType(component, cTable04).t04Col1 = CStr(Value)
			End Sub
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
		''' <summary>
		''' Binding descriptor for t04Col2; CBool(Nothing) yields False.
		''' </summary>
		Private Class Field_t04Col2_Descriptor
			Inherits FieldPropertyDescriptor
			Private _PropertyType As Type = GetType(Boolean)
			Public Sub New()
				MyBase.New("t04Col2")
			End Sub
			Public Overrides Function GetValue(ByVal component As Object) As Object
				Return CType(component, cTable04).t04Col2
			End Function
			Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
				CType(component, cTable04).t04Col2 = CBool(Value)
			End Sub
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
		''' <summary>
		''' The getter has a side effect: the first read across all instances returns False and
		''' every later read returns True, so the base class sees "not yet evaluated" exactly once
		''' per process.
		''' </summary>
		Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
			Get
				AreCustomDescriptorsEvaluated = _AreCustomDescriptorsEvaluated
				_AreCustomDescriptorsEvaluated = True
			End Get
		End Property
		''' <summary>
		''' Initialized with its declaration; the descriptor classes read it when the base class
		''' asks for ComponentType.
		''' </summary>
		Shared _ComponentType As Type = GetType(cTable04)
		Shared _PropertyDescriptors As PropertyDescriptorDictionary
		Protected Overrides ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary
			Get
				Return _PropertyDescriptors
			End Get
		End Property
#End Region
#Region " Constructors "
		''' <summary>
		''' Each of the three constructors calls AddHandlers exactly once, so the rule and
		''' default-value handlers are subscribed a single time per instance however it was created.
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
			Container.Add(Me)
			InitializeComponent()
			AddHandlers()
		End Sub
		''' <summary>
		''' Deserialization path: the base restores the state from info, then the handlers are
		''' re-subscribed, since handler subscriptions are set up in code rather than by the base
		''' constructor.
		''' </summary>
		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
			InitializeComponent()
			AddHandlers()
		End Sub
#End Region
#Region " AddHandlers "
		''' <summary>
		''' Connects the base class's row-check and default-value events to the private handlers in
		''' the Business Rules region.
		''' </summary>
		Private Sub AddHandlers()
			AddHandler CheckRulesOnCurrentRow, AddressOf cTable04_CheckRulesOnCurrentRow
			AddHandler SetDefaultValues, AddressOf cTable04_SetDefaultValues
		End Sub
#End Region
#Region " Methods "
		Public Sub FillAll()
			' Loads every row and column of M04.Table04 through the base FillDataTable; column
			' names from the query must match those in CreateTableSchema.
			FillDataTable("SELECT * FROM M04.Table04")
		End Sub
#End Region
#Region " Business Rules "
		''' <summary>
		''' Receives the row-check event for the current row; it adds no broken rules, so every row
		''' passes the checks made here.
		''' </summary>
		Private Sub cTable04_CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)
		
		End Sub
		''' <summary>
		''' Runs when the base class asks for default values on a new row. Setting t01ID goes
		''' through the typed setter, so t01IDChanging fires and t01IDChanged follows when the
		''' stored value was not already 0.
		''' </summary>
		Private Sub cTable04_SetDefaultValues()
			t01ID = 0
		End Sub
#End Region
#Region " Event Args "
		''' <summary>
		''' Typed wrapper over the base changing argument; the field is stored in the base as a
		''' general enum and FieldChanging casts it back to cTable04FieldNames.
		''' </summary>
		Public Class cTable04FieldChangingEventArgs
			Inherits FieldPropertyChangingEventArgs
			Public Sub New(ByVal FieldProperty As cTable04FieldNames, ByVal Value As Object)
				MyBase.New(FieldProperty, Value)
			End Sub
			Public ReadOnly Property FieldChanging() As cTable04FieldNames
				Get
					Return CType(MyBase.Field, cTable04FieldNames)
				End Get
			End Property
		End Class
		''' <summary>
		''' Same wrapper for reads: FieldAccessing recasts the base Field, and the value given to
		''' the constructor is the raw column value read by the getter.
		''' </summary>
		Public Class cTable04FieldAccessingEventArgs
			Inherits FieldPropertyAccessingEventArgs
			Public Sub New(ByVal FieldProperty As cTable04FieldNames, ByVal Value As Object)
				MyBase.New(FieldProperty, Value)
			End Sub
			Public ReadOnly Property FieldAccessing() As cTable04FieldNames
				Get
					Return CType(MyBase.Field, cTable04FieldNames)
				End Get
			End Property
		End Class
		''' <summary>
		''' Delegate types for the Accessing and Changing events, so handlers get the table-specific
		''' argument classes rather than the base ones.
		''' </summary>
		Public Delegate Sub cTable04FieldPropertyAccessingEventHandler(ByVal sender As Object, ByVal e As cTable04FieldAccessingEventArgs)
		Public Delegate Sub cTable04FieldPropertyChangingEventHandler(ByVal sender As Object, ByVal e As cTable04FieldChangingEventArgs)
#End Region
	End Class
End Namespace
