' Maps the M01.Table01 database table onto a StrataFrame business object, with a typed property
' for each of its three columns. Each property reads or writes the current DataRow. On the way it
' passes the value through that field's Accessing or Changing event, and it raises a Changed event
' only when the stored value really differs. Handlers for all these events live in the base
' class's keyed handler store rather than in compiler-generated fields. A shared constructor
' builds the per-type metadata tables (descriptors, field list, database types, lengths) once, and
' every instance returns those same tables through the base class's overridable properties.
Option Strict On
Option Explicit On

Imports MicroFour.StrataFrame
Imports MicroFour.StrataFrame.Business

Namespace M01
''' <summary>
''' Marked serializable; deserialization goes through the protected SerializationInfo constructor
''' further down, which wires the same handlers as the public constructors.
''' </summary>
<Serializable()> _
Public Class cTable01
  Inherits BusinessLayer

  ''' <summary>
  ''' Enum values follow declaration order: t01ID is 0, t01Col1 is 1 and t01Col2 is 2. CUSTOM_FIELD
  ''' is set explicitly to 3, one past the last column. The shared constructor maps each name,
  ''' CUSTOM_FIELD included, to these members in the field-enum dictionary.
  ''' </summary>
  Public Enum cTable01FieldNames
    t01ID
    t01Col1
    t01Col2
    CUSTOM_FIELD = 3
  End Enum

#Region " Custom Field Security Definitions "

  ''' <summary>
  ''' Typed security event, so handlers receive args that carry this class's field enum instead of a
  ''' bare System.Enum.
  ''' </summary>
  Public Delegate Sub CheckFieldSecurityEventHandler(ByVal sender As Object, ByVal e As CheckFieldSecurityEventArgs(Of cTable01FieldNames))
  Public Event CheckFieldSecurity As CheckFieldSecurityEventHandler

  Protected Overrides Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
    ' The DirectCast succeeds only when the base passes args built by
    ' CreateNewFieldSecurityEventArgs below, which produces the generic type for
    ' cTable01FieldNames. Args of any other type would throw InvalidCastException here.
    RaiseEvent CheckFieldSecurity(Me, DirectCast(e, CheckFieldSecurityEventArgs(Of cTable01FieldNames)))
  End Sub

#End Region

  ''' <summary>
  ''' Wraps the base changing args so handlers can read the field back as this class's enum through
  ''' FieldChanging. After the event, the setters read the value to store from FieldValue.
  ''' </summary>
  Public Class cTable01FieldChangingEventArgs
    Inherits FieldPropertyChangingEventArgs

    Public Sub New(ByVal FieldProperty As cTable01FieldNames, ByVal Value As Object)
      MyBase.New(FieldProperty, Value)
    End Sub

    Public ReadOnly Property FieldChanging() As cTable01FieldNames
      Get
        ' The cast back to cTable01FieldNames holds because the constructor accepts only values of
        ' that enum.
        Return CType(Field, cTable01FieldNames)
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Counterpart for reads: the getters return ValueToReturn from this object, so whatever it holds
  ''' after the Accessing event is what callers receive.
  ''' </summary>
  Public Class cTable01FieldAccessingEventArgs
    Inherits FieldPropertyAccessingEventArgs

    Public Sub New(ByVal FieldProperty As cTable01FieldNames, ByVal Value As Object)
      MyBase.New(FieldProperty, Value)
    End Sub

   Public ReadOnly Property FieldAccessing() As cTable01FieldNames
      Get
        Return CType(Field, cTable01FieldNames)
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Delegate types for the per-field Changing and Accessing events; handlers receive the typed
  ''' args whose values the properties read back after raising.
  ''' </summary>
  Public Delegate Sub cTable01FieldPropertyChangingEventHandler(ByVal sender As Object, ByVal e As cTable01FieldChangingEventArgs)
  Public Delegate Sub cTable01FieldPropertyAccessingEventHandler(ByVal sender As Object, ByVal e As cTable01FieldAccessingEventArgs)

#Region " Data Field Properties "

  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
   MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
   System.ComponentModel.Browsable(False), _
   System.ComponentModel.Description("")> _
  Public Property t01ID() As System.Int32
    Get
      Dim loArgs As cTable01FieldAccessingEventArgs
      ' CInt on the raw cell needs a non-null value; a DBNull in t01ID makes the conversion throw
      ' before any Accessing handler runs.
      Dim loValue As System.Int32 = CInt(Me.CurrentRow.Item("t01ID"))
      loArgs = New cTable01FieldAccessingEventArgs(cTable01FieldNames.t01ID, loValue)
      Me.Ont01IDAccessing(Me, loArgs)
      ' Returns ValueToReturn rather than loValue, so the value left in the args after the
      ' Accessing event, not the raw cell, is what the caller gets.
      Return CInt(loArgs.ValueToReturn)
    End Get
    Set(ByVal value As System.Int32)
      ' The order matters. Changing is raised first with the incoming value. The value is then
      ' re-read from the args, so a handler's replacement is what gets stored. Changed is raised
      ' only after the write.
      Dim loArgs As New cTable01FieldChangingEventArgs(cTable01FieldNames.t01ID, value)
      Dim llRaiseChanged As Boolean = False
      Dim loRow As DataRow = Me.CurrentRow
      Me.Ont01IDChanging(Me, loArgs)
      value = CInt(loArgs.FieldValue)
      ' Compares the stored cell with the final value before overwriting it. Example: the cell
      ' holds 5; setting 5 writes 5 but raises no Changed, while setting 7 raises it. A DBNull
      ' cell never equals an Int32, so the first assignment on a new row counts as a change.
      If Not loRow.Item("t01ID").Equals(value) Then llRaiseChanged = True
      ' The write happens even when the value is unchanged; only the Changed notification is
      ' skipped.
      loRow.Item("t01ID") = value
      If llRaiseChanged Then Me.Ont01IDChanged(Me, New EventArgs())
    End Set
  End Property

  <System.ComponentModel.Browsable(False), _
   MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
   System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
   System.ComponentModel.Description("")> _
  Public Property t01Col1() As System.String
    Get
      Dim loArgs As cTable01FieldAccessingEventArgs
      ' Same read path as t01ID; CStr turns the cell into the string passed through the
      ' t01Col1Accessing event.
      Dim loValue As System.String = CStr(Me.CurrentRow.Item("t01Col1"))
      loArgs = New cTable01FieldAccessingEventArgs(cTable01FieldNames.t01Col1, loValue)
      Me.Ont01Col1Accessing(Me, loArgs)
      Return CStr(loArgs.ValueToReturn)
    End Get
    Set(ByVal value As System.String)
      ' Same Changing, re-read, compare, write, Changed sequence as the t01ID setter.
      Dim loArgs As New cTable01FieldChangingEventArgs(cTable01FieldNames.t01Col1, value)
      Dim llRaiseChanged As Boolean = False
      Dim loRow As DataRow = Me.CurrentRow
      Me.Ont01Col1Changing(Me, loArgs)
      value = CStr(loArgs.FieldValue)
      ' Equals on the stored String compares text, so assigning identical text raises no
      ' t01Col1Changed.
      If Not loRow.Item("t01Col1").Equals(value) Then llRaiseChanged = True
      loRow.Item("t01Col1") = value
      If llRaiseChanged Then Me.Ont01Col1Changed(Me, New EventArgs())
    End Set
  End Property

  <MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
   System.ComponentModel.Browsable(False), _
   System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
   System.ComponentModel.Description("")> _
  Public Property t01Col2() As System.Boolean
    Get
      Dim loArgs As cTable01FieldAccessingEventArgs
      Dim loValue As System.Boolean = CBool(Me.CurrentRow.Item("t01Col2"))
      loArgs = New cTable01FieldAccessingEventArgs(cTable01FieldNames.t01Col2, loValue)
      Me.Ont01Col2Accessing(Me, loArgs)
      Return CBool(loArgs.ValueToReturn)
    End Get
    Set(ByVal value As System.Boolean)
      Dim loArgs As New cTable01FieldChangingEventArgs(cTable01FieldNames.t01Col2, value)
      Dim llRaiseChanged As Boolean = False
      Dim loRow As DataRow = Me.CurrentRow
      Me.Ont01Col2Changing(Me, loArgs)
      value = CBool(loArgs.FieldValue)
      ' Boxed Boolean comparison: setting True over a stored True raises no Changed, while setting
      ' False over it does.
      If Not loRow.Item("t01Col2").Equals(value) Then llRaiseChanged = True
      loRow.Item("t01Col2") = value
      If llRaiseChanged Then Me.Ont01Col2Changed(Me, New EventArgs())
    End Set
  End Property

#End Region

#Region " Field Changed Events "

  ''' <summary>
  ''' Custom events keep their handlers in the base store keyed by name. The AddHandler,
  ''' RemoveHandler and RaiseEvent blocks must use the identical key string, or handlers would be
  ''' stored under one key and looked up under another.
  ''' </summary>
  Public Custom Event t01IDChanged As EventHandler
    AddHandler(ByVal value As EventHandler)
      Me.AddEventHandler("t01IDChanged", value)
    End AddHandler
    RemoveHandler(ByVal value As EventHandler)
      Me.RemoveEventHandler("t01IDChanged", value)
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
      ' The IsNot Nothing check makes raising a no-op when no handler is found under the key.
      Dim loHandler As EventHandler = DirectCast(Me.GetEventHandler("t01IDChanged"), EventHandler)
      If loHandler IsNot Nothing Then loHandler.Invoke(sender, e)
    End RaiseEvent
  End Event

  ''' <summary>
  ''' Private raiser called from the t01ID setter; RaiseEvent on a Custom Event runs the RaiseEvent
  ''' block above.
  ''' </summary>
  Private Sub Ont01IDChanged(ByVal sender As Object, ByVal e As EventArgs)
    RaiseEvent t01IDChanged(sender, e)
  End Sub

  Public Custom Event t01Col1Changed As EventHandler
    AddHandler(ByVal value As EventHandler)
      Me.AddEventHandler("t01Col1Changed", value)
    End AddHandler
    RemoveHandler(ByVal value As EventHandler)
      Me.RemoveEventHandler("t01Col1Changed", value)
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
      Dim loHandler As EventHandler = DirectCast(Me.GetEventHandler("t01Col1Changed"), EventHandler)
      If loHandler IsNot Nothing Then loHandler.Invoke(sender, e)
    End RaiseEvent
  End Event

  Private Sub Ont01Col1Changed(ByVal sender As Object, ByVal e As EventArgs)
    RaiseEvent t01Col1Changed(sender, e)
  End Sub

  Public Custom Event t01Col2Changed As EventHandler
    AddHandler(ByVal value As EventHandler)
      Me.AddEventHandler("t01Col2Changed", value)
    End AddHandler
    RemoveHandler(ByVal value As EventHandler)
      Me.RemoveEventHandler("t01Col2Changed", value)
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
      Dim loHandler As EventHandler = DirectCast(Me.GetEventHandler("t01Col2Changed"), EventHandler)
      If loHandler IsNot Nothing Then loHandler.Invoke(sender, e)
    End RaiseEvent
  End Event

  Private Sub Ont01Col2Changed(ByVal sender As Object, ByVal e As EventArgs)
    RaiseEvent t01Col2Changed(sender, e)
  End Sub

#End Region

#Region " Field Changing Events "

  ''' <summary>
  ''' Changing events are raised before the row is written, so their handlers run while the cell
  ''' still holds the old value.
  ''' </summary>
  Public Custom Event t01IDChanging As cTable01FieldPropertyChangingEventHandler
    AddHandler(ByVal value As cTable01FieldPropertyChangingEventHandler)
      Me.AddEventHandler("t01IDChanging", value)
    End AddHandler
    RemoveHandler(ByVal value As cTable01FieldPropertyChangingEventHandler)
      Me.RemoveEventHandler("t01IDChanging", value)
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As cTable01FieldChangingEventArgs)
      ' The DirectCast needs the delegate stored under this key to be of the changing-handler
      ' type. AddHandler above accepts only that type, and the key is not shared with any other
      ' event in this class.
      Dim loHandler As cTable01FieldPropertyChangingEventHandler = DirectCast(Me.GetEventHandler("t01IDChanging"), cTable01FieldPropertyChangingEventHandler)
      If loHandler IsNot Nothing Then loHandler.Invoke(sender, e)
    End RaiseEvent
  End Event

  Private Sub Ont01IDChanging(ByVal sender As Object, ByVal e As cTable01FieldChangingEventArgs)
    RaiseEvent t01IDChanging(sender, e)
  End Sub

  Public Custom Event t01Col1Changing As cTable01FieldPropertyChangingEventHandler
    AddHandler(ByVal value As cTable01FieldPropertyChangingEventHandler)
      Me.AddEventHandler("t01Col1Changing", value)
    End AddHandler
    RemoveHandler(ByVal value As cTable01FieldPropertyChangingEventHandler)
      Me.RemoveEventHandler("t01Col1Changing", value)
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As cTable01FieldChangingEventArgs)
      Dim loHandler As cTable01FieldPropertyChangingEventHandler = DirectCast(Me.GetEventHandler("t01Col1Changing"), cTable01FieldPropertyChangingEventHandler)
      If loHandler IsNot Nothing Then loHandler.Invoke(sender, e)
    End RaiseEvent
  End Event

  Private Sub Ont01Col1Changing(ByVal sender As Object, ByVal e As cTable01FieldChangingEventArgs)
    RaiseEvent t01Col1Changing(sender, e)
  End Sub

  Public Custom Event t01Col2Changing As cTable01FieldPropertyChangingEventHandler
    AddHandler(ByVal value As cTable01FieldPropertyChangingEventHandler)
      Me.AddEventHandler("t01Col2Changing", value)
    End AddHandler
    RemoveHandler(ByVal value As cTable01FieldPropertyChangingEventHandler)
      Me.RemoveEventHandler("t01Col2Changing", value)
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As cTable01FieldChangingEventArgs)
      Dim loHandler As cTable01FieldPropertyChangingEventHandler = DirectCast(Me.GetEventHandler("t01Col2Changing"), cTable01FieldPropertyChangingEventHandler)
      If loHandler IsNot Nothing Then loHandler.Invoke(sender, e)
    End RaiseEvent
  End Event

  Private Sub Ont01Col2Changing(ByVal sender As Object, ByVal e As cTable01FieldChangingEventArgs)
    RaiseEvent t01Col2Changing(sender, e)
  End Sub

#End Region

#Region " Field Accessing Events "

  ''' <summary>
  ''' Accessing events run on every property read, including reads made through the property
  ''' descriptors below, after the cell has already been converted to the property's type.
  ''' </summary>
  Public Custom Event t01IDAccessing As cTable01FieldPropertyAccessingEventHandler
    AddHandler(ByVal value As cTable01FieldPropertyAccessingEventHandler)
      Me.AddEventHandler("t01IDAccessing", value)
    End AddHandler
    RemoveHandler(ByVal value As cTable01FieldPropertyAccessingEventHandler)
      Me.RemoveEventHandler("t01IDAccessing", value)
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As cTable01FieldAccessingEventArgs)
      Dim loHandler As cTable01FieldPropertyAccessingEventHandler = DirectCast(Me.GetEventHandler("t01IDAccessing"), cTable01FieldPropertyAccessingEventHandler)
      If loHandler IsNot Nothing Then loHandler.Invoke(sender, e)
    End RaiseEvent
  End Event

  Private Sub Ont01IDAccessing(ByVal sender As Object, ByVal e As cTable01FieldAccessingEventArgs)
    RaiseEvent t01IDAccessing(sender, e)
  End Sub

  Public Custom Event t01Col1Accessing As cTable01FieldPropertyAccessingEventHandler
    AddHandler(ByVal value As cTable01FieldPropertyAccessingEventHandler)
      Me.AddEventHandler("t01Col1Accessing", value)
    End AddHandler
    RemoveHandler(ByVal value As cTable01FieldPropertyAccessingEventHandler)
      Me.RemoveEventHandler("t01Col1Accessing", value)
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As cTable01FieldAccessingEventArgs)
      Dim loHandler As cTable01FieldPropertyAccessingEventHandler = DirectCast(Me.GetEventHandler("t01Col1Accessing"), cTable01FieldPropertyAccessingEventHandler)
      If loHandler IsNot Nothing Then loHandler.Invoke(sender, e)
    End RaiseEvent
  End Event

  Private Sub Ont01Col1Accessing(ByVal sender As Object, ByVal e As cTable01FieldAccessingEventArgs)
    RaiseEvent t01Col1Accessing(sender, e)
  End Sub

  Public Custom Event t01Col2Accessing As cTable01FieldPropertyAccessingEventHandler
    AddHandler(ByVal value As cTable01FieldPropertyAccessingEventHandler)
      Me.AddEventHandler("t01Col2Accessing", value)
    End AddHandler
    RemoveHandler(ByVal value As cTable01FieldPropertyAccessingEventHandler)
      Me.RemoveEventHandler("t01Col2Accessing", value)
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As cTable01FieldAccessingEventArgs)
      Dim loHandler As cTable01FieldPropertyAccessingEventHandler = DirectCast(Me.GetEventHandler("t01Col2Accessing"), cTable01FieldPropertyAccessingEventHandler)
      If loHandler IsNot Nothing Then loHandler.Invoke(sender, e)
    End RaiseEvent
  End Event

  Private Sub Ont01Col2Accessing(ByVal sender As Object, ByVal e As cTable01FieldAccessingEventArgs)
    RaiseEvent t01Col2Accessing(sender, e)
  End Sub

#End Region

#Region " Private Custom Component Code "

  ''' <summary>
  ''' Tells the base which enum names this object's fields.
  ''' </summary>
  Public Overrides Function GetFieldEnumType() As Type
    Return GetType(cTable01FieldNames)
  End Function

  ''' <summary>
  ''' Factory the base uses for security args; producing the generic type here is what lets the
  ''' DirectCast in OnCheckFieldSecurity succeed.
  ''' </summary>
  Protected Overrides Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As MicroFour.StrataFrame.Security.PermissionInfo) As CheckFieldSecurityEventArgsBase
    Return New CheckFieldSecurityEventArgs(Of cTable01FieldNames)(Field, CustomField, PermissionKey, Perm)
  End Function

  Protected Overrides ReadOnly Property AllFieldNames() As String
    Get
      ' Bracketed column list in the same order as CreateTableSchema and AllFieldsList. A new
      ' column must be added to all of them and to the shared constructor tables.
      Return "[t01ID],[t01Col1],[t01Col2]"
    End Get
  End Property

  Public Overrides ReadOnly Property Database() As String
    Get
      Return "TestDB"
    End Get
  End Property

  ''' <summary>
  ''' Shared array: PrimaryKeyFields hands the same array object to every caller and instance.
  ''' </summary>
  Private Shared _PrimaryKeyFields() As String = New String() {"t01ID"}
  Public Overrides ReadOnly Property PrimaryKeyFields() As String()
    Get
      Return _PrimaryKeyFields
    End Get
  End Property

  Public Overrides ReadOnly Property TableName() As String
    Get
      Return "Table01"
    End Get
  End Property

  Public Overrides ReadOnly Property TableSchema() As String
    Get
      Return "M01"
    End Get
  End Property

  Protected Overrides Function CreateTableSchema() As DataColumn()
    ' Dim ret(2) declares an upper bound of 2, which gives three slots, one per column.
    Dim ret(2) As DataColumn
    ret(0) = New DataColumn("t01ID", GetType(Integer))
    ret(1) = New DataColumn("t01Col1", GetType(String))
    ret(2) = New DataColumn("t01Col2", GetType(Boolean))
    Return ret
  End Function

  ''' <summary>
  ''' Shadows hides every base AddBrokenRule overload by name. The string overload below is
  ''' redeclared so it stays callable.
  ''' </summary>
  Protected Shadows Sub AddBrokenRule(ByVal Field As cTable01FieldNames, ByVal ErrorMessage As String)
    MyBase.AddBrokenRule(Field, ErrorMessage)
  End Sub
  
  Protected Shadows Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
    MyBase.AddBrokenRule(FieldName, ErrorMessage)
  End Sub
  
  Protected Shadows Sub AddBrokenRuleByKey(ByVal Field As cTable01FieldNames, ByVal ErrorMessageKey As String)
    MyBase.AddBrokenRuleByKey(Field, ErrorMessageKey)
  End Sub
  
  Protected Shadows Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
    MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
  End Sub
  
  Private Shared _AllFieldsList As List(Of String)
  ''' <summary>
  ''' Returns the list built once in the shared constructor; every instance sees the same List
  ''' object.
  ''' </summary>
  Public Overrides ReadOnly Property AllFieldsList() As List(Of String)
    Get
      Return _AllFieldsList
    End Get
  End Property

  Private Shared _FieldDbTypes As Dictionary(Of String, DbType)
  Public Overrides ReadOnly Property FieldDbTypes() As Dictionary(Of String, DbType)
    Get
      Return _FieldDbTypes
    End Get
  End Property

  Private Shared _FieldEnums As BusinessLayerFieldEnumDictionary
  ''' <summary>
  ''' Holds four entries, against three in the other tables, because CUSTOM_FIELD is mapped
  ''' alongside the three columns.
  ''' </summary>
  Public Overrides ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
    Get
      Return _FieldEnums
    End Get
  End Property

  Private Shared _FieldLengths As Dictionary(Of String, Integer)
  Public Overrides ReadOnly Property FieldLengths() As Dictionary(Of String, Integer)
    Get
      Return _FieldLengths
    End Get
  End Property

  Private Shared _FieldNativeDbTypes As Dictionary(Of String, Integer)
  Public Overrides ReadOnly Property FieldNativeDbTypes() As Dictionary(Of String, Integer)
    Get
      Return _FieldNativeDbTypes
    End Get
  End Property

  Private Shared _FieldPermissionKeys As Dictionary(Of String, String)
  Public Overrides ReadOnly Property FieldPermissionKeys() As Dictionary(Of String, String)
    Get
      Return _FieldPermissionKeys
    End Get
  End Property


  ''' <summary>
  ''' Read-once flag shared by all instances. The getter returns the old value and then sets it to
  ''' True. So the first read anywhere returns False, and every later read from any instance returns
  ''' True.
  ''' </summary>
  Private Shared _AreCustomDescriptorsEvaluated As Boolean = False
  Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
    Get
      Dim llEvaluated As Boolean = _AreCustomDescriptorsEvaluated
      _AreCustomDescriptorsEvaluated = True
      Return llEvaluated
    End Get
  End Property

  ''' <summary>
  ''' Shared, so the nested descriptors can report the component type without needing an instance.
  ''' </summary>
  Private Shared _ComponentType As Type = GetType(cTable01)
  Private Shared _PropertyDescriptors As Business.PropertyDescriptorDictionary

  Protected Overrides ReadOnly Property PropertyDescriptors() As Business.PropertyDescriptorDictionary
    Get
      Return _PropertyDescriptors
    End Get
  End Property

  ''' <summary>
  ''' Descriptor used in data binding. GetValue and SetValue go through the typed t01ID property, so
  ''' bound reads and writes raise the same Accessing, Changing and Changed events as direct code
  ''' does.
  ''' </summary>
  Private Class Field_t01ID_Descriptor
    Inherits FieldPropertyDescriptor

    Private _PropertyType As Type = GetType(Int32)

    Sub New()
      MyBase.new("t01ID")
    End Sub 

    Public Overrides Function GetValue(ByVal component As Object) As Object
      ' DirectCast needs component to be a cTable01; any other object throws InvalidCastException.
      Return DirectCast(component, cTable01).t01ID
    End Function

    Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
      ' CType converts the incoming object to Int32 before the property setter, and so the
      ' Changing event, runs.
      DirectCast(component, cTable01).t01ID = CType(Value, Int32)
    End Sub

    Public Overrides ReadOnly Property PropertyType() As System.Type
      Get
        Return Me._PropertyType
      End Get
    End Property

    Public Overrides ReadOnly Property ComponentType() As System.Type
      Get
        Return cTable01._ComponentType
      End Get
    End Property

  End Class

  Private Class Field_t01Col1_Descriptor
    Inherits FieldPropertyDescriptor

    Private _PropertyType As Type = GetType(String)

    Sub New()
      MyBase.new("t01Col1")
    End Sub 

    Public Overrides Function GetValue(ByVal component As Object) As Object
      Return DirectCast(component, cTable01).t01Col1
    End Function

    Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
      DirectCast(component, cTable01).t01Col1 = CType(Value, String)
    End Sub

    Public Overrides ReadOnly Property PropertyType() As System.Type
      Get
        Return Me._PropertyType
      End Get
    End Property

    Public Overrides ReadOnly Property ComponentType() As System.Type
      Get
        Return cTable01._ComponentType
      End Get
    End Property

  End Class

  Private Class Field_t01Col2_Descriptor
    Inherits FieldPropertyDescriptor

    Private _PropertyType As Type = GetType(Boolean)

    Sub New()
      MyBase.new("t01Col2")
    End Sub 

    Public Overrides Function GetValue(ByVal component As Object) As Object
      Return DirectCast(component, cTable01).t01Col2
    End Function

    Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
      DirectCast(component, cTable01).t01Col2 = CType(Value, Boolean)
    End Sub

    Public Overrides ReadOnly Property PropertyType() As System.Type
      Get
        Return Me._PropertyType
      End Get
    End Property

    Public Overrides ReadOnly Property ComponentType() As System.Type
      Get
        Return cTable01._ComponentType
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Runs once per type before first use, so the tables below are built once and shared by every
  ''' instance. Their keys are the column names used by CurrentRow.Item and AllFieldNames.
  ''' </summary>
  Shared Sub New()
    _PropertyDescriptors = New Business.PropertyDescriptorDictionary(8)
    _PropertyDescriptors.Add("t01ID", New Field_t01ID_Descriptor)
    _PropertyDescriptors.Add("t01Col1", New Field_t01Col1_Descriptor)
    _PropertyDescriptors.Add("t01Col2", New Field_t01Col2_Descriptor)
    
    _AllFieldsList = New List(Of String)(3)
    _AllFieldsList.Add("t01ID")
    _AllFieldsList.Add("t01Col1")
    _AllFieldsList.Add("t01Col2")
    
    _FieldDbTypes = New Dictionary(Of String, DbType)(3)
    _FieldDbTypes.Add("t01ID", DbType.Int32)
    _FieldDbTypes.Add("t01Col1", DbType.String)
    _FieldDbTypes.Add("t01Col2", DbType.Boolean)
    
    _FieldEnums = New BusinessLayerFieldEnumDictionary(4)
    _FieldEnums.Add("t01ID", cTable01FieldNames.t01ID)
    _FieldEnums.Add("t01Col1", cTable01FieldNames.t01Col1)
    _FieldEnums.Add("t01Col2", cTable01FieldNames.t01Col2)
    _FieldEnums.Add("CUSTOM_FIELD", cTable01FieldNames.CUSTOM_FIELD)
    
    _FieldLengths = New Dictionary(Of String, Integer)(3)
    _FieldLengths.Add("t01ID", 4)
    _FieldLengths.Add("t01Col1", 50)
    _FieldLengths.Add("t01Col2", 1)
    
    _FieldNativeDbTypes = New Dictionary(Of String, Integer)(3)
    ' The SqlDbType members are stored as their Integer underlying values, because the dictionary
    ' is declared with Integer values.
    _FieldNativeDbTypes.Add("t01ID", SqlDbType.Int)
    _FieldNativeDbTypes.Add("t01Col1", SqlDbType.NVarChar)
    _FieldNativeDbTypes.Add("t01Col2", SqlDbType.Bit)
    
    ' Created with no entries, so FieldPermissionKeys returns an empty dictionary.
    _FieldPermissionKeys = New Dictionary(Of String, String)(3)
    
  End Sub

#End Region

#Region " Component Designer generated code "


  'Required by the Component Designer
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' Each of the three constructors calls InitializeComponent and then AddHandlers, so every
  ''' instance gets the rules and default-value handlers exactly once, whichever way it was created.
  ''' </summary>
  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New()
    MyBase.New()

    'This call is required by the Component Designer.
    InitializeComponent()
    AddHandlers()
  End Sub

  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New(ByVal Container As System.ComponentModel.IContainer)
    MyBase.New()
    ' Container must not be Nothing, because Add is called on it directly.
    Container.Add(Me)
    'This call is required by the Component Designer.
    InitializeComponent()
    AddHandlers()
  End Sub

  ''' <summary>
  ''' Deserialization path for the Serializable attribute; handlers are attached here just as in the
  ''' public constructors.
  ''' </summary>
  Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
    MyBase.New(info, context)
    'This call is required by the Component Designer.
    InitializeComponent()
    AddHandlers()
  End Sub

  Private Sub AddHandlers()
    ' Wires the base events CheckRulesOnCurrentRow and SetDefaultValues to this class's handlers
    ' at the end of the file; field rules and default values go into those methods.
    AddHandler Me.CheckRulesOnCurrentRow, AddressOf cTable01_CheckRulesOnCurrentRow
    AddHandler Me.SetDefaultValues, AddressOf cTable01_SetDefaultValues
  End Sub

  'Component overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' components is disposed only when disposing is True; the base Dispose runs in both cases.
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Component Designer
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerNonUserCode()> Private Sub InitializeComponent()
  End Sub

#End Region

#Region " TableAdapter Access and Control Code "

  ''' <summary>
  ''' Overridden only to add the Browsable(False) and hidden-serialization attributes; get and set
  ''' pass straight through to the base.
  ''' </summary>
  <System.ComponentModel.Browsable(False), _
   System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public Overrides Property RequiredFields() As Business.RequiredFieldsCollection
    Get
      Return MyBase.RequiredFields
    End Get
    Set(ByVal Value As Business.RequiredFieldsCollection)
      MyBase.RequiredFields = Value
    End Set
  End Property
  
  <System.ComponentModel.Browsable(False), _
   System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
  Public Overrides Property ParentRelationship() As Business.IBusinessParentRelationship
    Get
      Return MyBase.ParentRelationship
    End Get
    Set(ByVal Value As Business.IBusinessParentRelationship)
      MyBase.ParentRelationship = Value
    End Set
  End Property

  Public Sub FillAll()
    ' Loads every row of M01.Table01. The schema and table in the SQL match TableSchema and
    ' TableName and need to change together with them.
    Me.FillDataTable("SELECT * FROM M01.Table01")
  End Sub

#End Region

#Region " Base Business and Data Event Handlers "

  ''' <summary>
  ''' Empty, so no field rules are checked against the current row.
  ''' </summary>
  Private Sub cTable01_CheckRulesOnCurrentRow(ByVal e As MicroFour.StrataFrame.Business.CheckRulesEventArgs)

  End Sub

#End Region

#Region " Custom Events, Properties and Methods "

  ''' <summary>
  ''' Empty, so this class supplies no default values for new rows.
  ''' </summary>
  Private Sub cTable01_SetDefaultValues()

  End Sub

#End Region

End Class
End Namespace
