' Describes one database table to a business-layer base class and exposes its current row as four
' typed properties. Shared lookups are built once in the shared constructor: field lists, database
' types, lengths, enum values and property descriptors. The base class reads them through
' overridden properties. Each property getter raises a per-field Accessing event that may replace
' the value returned. Each setter raises a Changing event that may replace the value to be
' written, writes it to the row, and raises a Changed event only when the stored value actually
' differs.
Option Explicit On
Option Strict On

Imports MicroFour.StrataFrame.Business
Imports System.ComponentModel
Imports MicroFour.StrataFrame.Security

Namespace M02

    ''' <summary>
    ''' Business object for the Table02 table in the M02 schema. The column names t02ID, t01ID,
    ''' t02Col1 and t02Col2 recur in many places below: the field list string, the schema columns,
    ''' the enum, the shared dictionaries, the properties, the events and the descriptors. Adding or
    ''' renaming a column means changing every one of those places together.
    ''' </summary>
    <Serializable()> _
    Public Class cTable02
        Inherits BusinessLayer

#Region " Component Designer generated code "

        ''' <summary> 
        ''' Clean up any resources being used.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' Only an explicit Dispose (disposing = True) releases the designer container; a
            ' finalizer-driven call skips it and goes straight to the base.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            ' The base is disposed after the local container, so components it holds are released
            ' while this object is still intact.
            MyBase.Dispose(disposing)
        End Sub

        'Required by the Component Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Component Designer
        'It can be modified using the Component Designer.
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerNonUserCode()> Private Sub InitializeComponent()
        End Sub


#End Region

#Region "Disabled Properties"

        ''' <summary>
        ''' Hidden from the property grid and from designer code generation; the getter and setter
        ''' only pass through to the base, so behaviour is unchanged.
        ''' </summary>
        <Browsable(False), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Overrides Property RequiredFields() As RequiredFieldsCollection
            Get
                Return MyBase.RequiredFields
            End Get
            Set(ByVal Value As RequiredFieldsCollection)
                MyBase.RequiredFields = Value
            End Set
        End Property

        ''' <summary>
        ''' Same pass-through as RequiredFields: hidden in the designer, with storage and behaviour
        ''' left entirely to the base class.
        ''' </summary>
        <Browsable(False), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Overrides Property ParentRelationship() As IBusinessParentRelationship
            Get
                Return MyBase.ParentRelationship
            End Get
            Set(ByVal Value As IBusinessParentRelationship)
                MyBase.ParentRelationship = Value
            End Set
        End Property

#End Region


#Region "Table Schema Properties/Functions"

        ''' <summary>
        ''' Column list in bracketed form, in the same order as the enum members and the
        ''' CreateTableSchema array: t02ID, t01ID, t02Col1, t02Col2.
        ''' </summary>
        Protected Overrides ReadOnly Property AllFieldNames() As String
            Get
                Return "[t02ID],[t01ID],[t02Col1],[t02Col2]"
            End Get
        End Property

        ''' <summary>
        ''' Name the base class uses to choose the database for this table; it must match a database
        ''' key configured elsewhere in the application.
        ''' </summary>
        Public Overrides ReadOnly Property Database() As String
            Get
                Return "TestDB"
            End Get
        End Property

        ''' <summary>
        ''' Returns the shared array built in the shared constructor, so every instance sees the
        ''' single key column t02ID.
        ''' </summary>
        Public Overrides ReadOnly Property PrimaryKeyFields() As String()
            Get
                Return _PrimaryKeyFields
            End Get
        End Property
        ''' <summary>
        ''' Together with TableSchema this gives M02.Table02, the same table that FillAll queries.
        ''' </summary>
        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "Table02"
            End Get
        End Property

        Public Overrides ReadOnly Property TableSchema() As String
            Get
                Return "M02"
            End Get
        End Property

        ''' <summary>
        ''' Builds the column definitions for the table held by the base class. The .NET types used
        ''' here must agree with the CType casts in the typed properties and with _FieldDbTypes.
        ''' </summary>
        Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
            ' This function returns the schema information for the Table02 table.
            ' It is only called one time per application execution.
            Dim cols(3) As System.Data.DataColumn
            ' Dim cols(3) gives an upper bound of 3, so the array holds four slots, indices 0 to
            ' 3, one for each column.
            cols(0) = New DataColumn("t02ID", GetType(Integer))
            cols(1) = New DataColumn("t01ID", GetType(Integer))
            cols(2) = New DataColumn("t02Col1", GetType(String))
            cols(3) = New DataColumn("t02Col2", GetType(Boolean))
            Return cols
        End Function

#End Region

#Region "Broken Rules"

        ''' <summary>
        ''' Typed overload that lets rule code name a field by enum member rather than by string, so
        ''' a misspelt field is caught at compile time.
        ''' </summary>
        Protected Sub AddBrokenRule(ByVal Field As cTable02FieldNames, ByVal ErrorMessage As String)
            MyBase.AddBrokenRule(Field, ErrorMessage)
        End Sub

        ''' <summary>
        ''' String overload for names with no enum member; the text is passed to the base unchanged.
        ''' </summary>
        Protected Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
            MyBase.AddBrokenRule(FieldName, ErrorMessage)
        End Sub

        ''' <summary>
        ''' Like AddBrokenRule, but the second argument is a message key resolved by the base rather
        ''' than literal message text.
        ''' </summary>
        Protected Sub AddBrokenRuleByKey(ByVal Field As cTable02FieldNames, ByVal ErrorMessageKey As String)
            MyBase.AddBrokenRuleByKey(Field, ErrorMessageKey)
        End Sub

        Protected Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
            MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
        End Sub

#End Region

#Region "Field Info Properties/Functions"

        ''' <summary>
        ''' Shared field metadata. It is filled once by the shared constructor, and every instance
        ''' returns these same collection objects through the read-only properties below.
        ''' </summary>
        Private Shared _AllFieldsList As System.Collections.Generic.List(Of String)
        Private Shared _FieldDbTypes As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
        Private Shared _FieldEnums As BusinessLayerFieldEnumDictionary
        Private Shared _FieldLengths As System.Collections.Generic.Dictionary(Of String, Integer)
        Private Shared _FieldNativeDbTypes As System.Collections.Generic.Dictionary(Of String, Integer)
        ''' <summary>
        ''' Created empty in the shared constructor, so a lookup of a permission key by field name
        ''' finds no entry for any column.
        ''' </summary>
        Private Shared _FieldPermissionKeys As System.Collections.Generic.Dictionary(Of String, String)

        ''' <summary>
        ''' Each property in this region returns the shared collection itself, not a copy, so a
        ''' change made through one instance is seen by all instances.
        ''' </summary>
        Public Overrides ReadOnly Property AllFieldsList() As System.Collections.Generic.List(Of String)
            Get
                Return _AllFieldsList
            End Get
        End Property

        Public Overrides ReadOnly Property FieldDbTypes() As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
            Get
                Return _FieldDbTypes
            End Get
        End Property

        Public Overrides ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
            Get
                Return _FieldEnums
            End Get
        End Property

        Public Overrides ReadOnly Property FieldLengths() As System.Collections.Generic.Dictionary(Of String, Integer)
            Get
                Return _FieldLengths
            End Get
        End Property

        Public Overrides ReadOnly Property FieldNativeDbTypes() As System.Collections.Generic.Dictionary(Of String, Integer)
            Get
                Return _FieldNativeDbTypes
            End Get
        End Property

        Public Overrides ReadOnly Property FieldPermissionKeys() As System.Collections.Generic.Dictionary(Of String, String)
            Get
                Return _FieldPermissionKeys
            End Get
        End Property

#End Region

#Region "Field Level Property Access"

        ''' <summary>
        ''' Primary key column. The getter raises t02IDAccessing and the setter raises t02IDChanging
        ''' and, when the value differs, t02IDChanged.
        ''' </summary>
        <Browsable(False), _
         Description(""), _
         MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property t02ID() As Integer
            Get
                ' The cast needs the column to hold an Integer; a null database value in the row
                ' would make the conversion fail here.
                Dim value As Integer
                value = CType(CurrentRow.Item("t02ID"), Integer)
                ' The event args start with the stored value, so with no Accessing handler
                ' attached the getter returns exactly what the row holds.
                Dim e As New cTable02FieldAccessingEventArgs(cTable02FieldNames.t02ID, value)
                Ont02IDAccessing(Me, e)
                ' A handler may replace ValueToReturn; whatever it sets must convert to Integer or
                ' this cast throws.
                Return CType(e.ValueToReturn, Integer)
            End Get
            Set(ByVal Value As Integer)
                ' The proposed value goes into the event args so Changing handlers can inspect it
                ' and replace it before anything is written.
                Dim e As New cTable02FieldChangingEventArgs(cTable02FieldNames.t02ID, Value)
                Dim RaiseEventAfterProcessing As Boolean = False
                ' The row is captured before any handler runs. If a handler moves the current row,
                ' the comparison and the write still go to the row that was current when the
                ' setter began.
                Dim CurrentRowPriorToChanged As DataRow = Me.CurrentRow
                Ont02IDChanging(Me, e)
                ' The value actually written is whatever the Changing handlers left in FieldValue,
                ' not necessarily what the caller passed.
                Value = CType(e.FieldValue, Integer)
                ' The comparison uses Object.Equals on the boxed stored value. Example: stored 5,
                ' new value 5 gives no Changed event, while 5 to 6 raises it; a DBNull stored
                ' value never equals the new value, so the event is raised.
                If Not CurrentRowPriorToChanged.Item("t02ID").Equals(Value) Then RaiseEventAfterProcessing = True
                ' The write always happens, even when the value is equal, so the row is assigned
                ' on every set.
                CurrentRowPriorToChanged.Item("t02ID") = Value
                ' Changed is raised only after the write, so its handlers read the new value from
                ' the row.
                If RaiseEventAfterProcessing Then
                    Ont02IDChanged(Me, New System.EventArgs())
                End If
            End Set
        End Property

        ''' <summary>
        ''' Second integer column, using the same get and set pattern as t02ID with its own t01ID
        ''' events. It is also the column set to 0 by cTable02_SetDefaultValues.
        ''' </summary>
        <Browsable(False), _
         Description(""), _
         MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property t01ID() As Integer
            Get
                Dim value As Integer
                value = CType(CurrentRow.Item("t01ID"), Integer)
                Dim e As New cTable02FieldAccessingEventArgs(cTable02FieldNames.t01ID, value)
                Ont01IDAccessing(Me, e)
                Return CType(e.ValueToReturn, Integer)
            End Get
            Set(ByVal Value As Integer)
                Dim e As New cTable02FieldChangingEventArgs(cTable02FieldNames.t01ID, Value)
                Dim RaiseEventAfterProcessing As Boolean = False
                Dim CurrentRowPriorToChanged As DataRow = Me.CurrentRow
                Ont01IDChanging(Me, e)
                Value = CType(e.FieldValue, Integer)
                If Not CurrentRowPriorToChanged.Item("t01ID").Equals(Value) Then RaiseEventAfterProcessing = True
                CurrentRowPriorToChanged.Item("t01ID") = Value
                If RaiseEventAfterProcessing Then
                    Ont01IDChanged(Me, New System.EventArgs())
                End If
            End Set
        End Property

        ''' <summary>
        ''' String column, with the same pattern as t02ID. Equality is Object.Equals on strings, so
        ''' "abc" to "abc" raises no Changed event and "abc" to "ABC" does, because the comparison
        ''' is case-sensitive.
        ''' </summary>
        <Browsable(False), _
         Description(""), _
         MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property t02Col1() As String
            Get
                Dim value As String
                value = CType(CurrentRow.Item("t02Col1"), String)
                Dim e As New cTable02FieldAccessingEventArgs(cTable02FieldNames.t02Col1, value)
                Ont02Col1Accessing(Me, e)
                Return CType(e.ValueToReturn, String)
            End Get
            Set(ByVal Value As String)
                Dim e As New cTable02FieldChangingEventArgs(cTable02FieldNames.t02Col1, Value)
                Dim RaiseEventAfterProcessing As Boolean = False
                Dim CurrentRowPriorToChanged As DataRow = Me.CurrentRow
                Ont02Col1Changing(Me, e)
                Value = CType(e.FieldValue, String)
                If Not CurrentRowPriorToChanged.Item("t02Col1").Equals(Value) Then RaiseEventAfterProcessing = True
                CurrentRowPriorToChanged.Item("t02Col1") = Value
                If RaiseEventAfterProcessing Then
                    Ont02Col1Changed(Me, New System.EventArgs())
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean column, with the same pattern. The cast in the getter needs a stored Boolean,
        ''' and setting True over True raises no Changed event.
        ''' </summary>
        <Browsable(False), _
         Description(""), _
         MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
        Public Property t02Col2() As Boolean
            Get
                Dim value As Boolean
                value = CType(CurrentRow.Item("t02Col2"), Boolean)
                Dim e As New cTable02FieldAccessingEventArgs(cTable02FieldNames.t02Col2, value)
                Ont02Col2Accessing(Me, e)
                Return CType(e.ValueToReturn, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Dim e As New cTable02FieldChangingEventArgs(cTable02FieldNames.t02Col2, Value)
                Dim RaiseEventAfterProcessing As Boolean = False
                Dim CurrentRowPriorToChanged As DataRow = Me.CurrentRow
                Ont02Col2Changing(Me, e)
                Value = CType(e.FieldValue, Boolean)
                If Not CurrentRowPriorToChanged.Item("t02Col2").Equals(Value) Then RaiseEventAfterProcessing = True
                CurrentRowPriorToChanged.Item("t02Col2") = Value
                If RaiseEventAfterProcessing Then
                    Ont02Col2Changed(Me, New System.EventArgs())
                End If
            End Set
        End Property

#End Region

#Region "Field level events"

        ''' <summary>
        ''' Custom event whose handlers are stored by the base under the string key "t02IDChanged".
        ''' The AddHandler, RemoveHandler and RaiseEvent blocks must all use the same key, or
        ''' handlers would never be found.
        ''' </summary>
        Public Custom Event t02IDChanged As EventHandler
            AddHandler(ByVal value As EventHandler)
                Me.AddEventHandler("t02IDChanged", value)
            End AddHandler
            RemoveHandler(ByVal value As EventHandler)
                Me.RemoveEventHandler("t02IDChanged", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
                ' When no handler is registered the lookup gives Nothing, and raising the event
                ' then does nothing.
                Dim loHandler As EventHandler = CType(Me.GetEventHandler("t02IDChanged"), EventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>
        ''' Private raiser called from the t02ID setter. Routing through RaiseEvent runs the custom
        ''' RaiseEvent block above, which performs the keyed lookup.
        ''' </summary>
        Private Sub Ont02IDChanged(sender As Object, e As EventArgs)
            RaiseEvent t02IDChanged(sender, e)
        End Sub

        ''' <summary>
        ''' Same keyed pattern as t02IDChanged, stored under "t01IDChanged".
        ''' </summary>
        Public Custom Event t01IDChanged As EventHandler
            AddHandler(ByVal value As EventHandler)
                Me.AddEventHandler("t01IDChanged", value)
            End AddHandler
            RemoveHandler(ByVal value As EventHandler)
                Me.RemoveEventHandler("t01IDChanged", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
                Dim loHandler As EventHandler = CType(Me.GetEventHandler("t01IDChanged"), EventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont01IDChanged(sender As Object, e As EventArgs)
            RaiseEvent t01IDChanged(sender, e)
        End Sub

        Public Custom Event t02Col1Changed As EventHandler
            AddHandler(ByVal value As EventHandler)
                Me.AddEventHandler("t02Col1Changed", value)
            End AddHandler
            RemoveHandler(ByVal value As EventHandler)
                Me.RemoveEventHandler("t02Col1Changed", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
                Dim loHandler As EventHandler = CType(Me.GetEventHandler("t02Col1Changed"), EventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont02Col1Changed(sender As Object, e As EventArgs)
            RaiseEvent t02Col1Changed(sender, e)
        End Sub

        Public Custom Event t02Col2Changed As EventHandler
            AddHandler(ByVal value As EventHandler)
                Me.AddEventHandler("t02Col2Changed", value)
            End AddHandler
            RemoveHandler(ByVal value As EventHandler)
                Me.RemoveEventHandler("t02Col2Changed", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
                Dim loHandler As EventHandler = CType(Me.GetEventHandler("t02Col2Changed"), EventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont02Col2Changed(sender As Object, e As EventArgs)
            RaiseEvent t02Col2Changed(sender, e)
        End Sub

        ''' <summary>
        ''' Raised before t02ID is written. Handlers receive the mutable args and can change
        ''' FieldValue to alter what the setter stores.
        ''' </summary>
        Public Custom Event t02IDChanging As cTable02FieldPropertyChangingEventHandler
            AddHandler(ByVal value As cTable02FieldPropertyChangingEventHandler)
                Me.AddEventHandler("t02IDChanging", value)
            End AddHandler
            RemoveHandler(ByVal value As cTable02FieldPropertyChangingEventHandler)
                Me.RemoveEventHandler("t02IDChanging", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As cTable02FieldChangingEventArgs)
                ' The stored delegate is cast to the Changing handler type, so only handlers of
                ' that type may be registered under this key.
                Dim loHandler As cTable02FieldPropertyChangingEventHandler = CType(Me.GetEventHandler("t02IDChanging"), cTable02FieldPropertyChangingEventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont02IDChanging(sender As Object, e As cTable02FieldChangingEventArgs)
            RaiseEvent t02IDChanging(sender, e)
        End Sub

        Public Custom Event t01IDChanging As cTable02FieldPropertyChangingEventHandler
            AddHandler(ByVal value As cTable02FieldPropertyChangingEventHandler)
                Me.AddEventHandler("t01IDChanging", value)
            End AddHandler
            RemoveHandler(ByVal value As cTable02FieldPropertyChangingEventHandler)
                Me.RemoveEventHandler("t01IDChanging", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As cTable02FieldChangingEventArgs)
                Dim loHandler As cTable02FieldPropertyChangingEventHandler = CType(Me.GetEventHandler("t01IDChanging"), cTable02FieldPropertyChangingEventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont01IDChanging(sender As Object, e As cTable02FieldChangingEventArgs)
            RaiseEvent t01IDChanging(sender, e)
        End Sub

        Public Custom Event t02Col1Changing As cTable02FieldPropertyChangingEventHandler
            AddHandler(ByVal value As cTable02FieldPropertyChangingEventHandler)
                Me.AddEventHandler("t02Col1Changing", value)
            End AddHandler
            RemoveHandler(ByVal value As cTable02FieldPropertyChangingEventHandler)
                Me.RemoveEventHandler("t02Col1Changing", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As cTable02FieldChangingEventArgs)
                Dim loHandler As cTable02FieldPropertyChangingEventHandler = CType(Me.GetEventHandler("t02Col1Changing"), cTable02FieldPropertyChangingEventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont02Col1Changing(sender As Object, e As cTable02FieldChangingEventArgs)
            RaiseEvent t02Col1Changing(sender, e)
        End Sub

        Public Custom Event t02Col2Changing As cTable02FieldPropertyChangingEventHandler
            AddHandler(ByVal value As cTable02FieldPropertyChangingEventHandler)
                Me.AddEventHandler("t02Col2Changing", value)
            End AddHandler
            RemoveHandler(ByVal value As cTable02FieldPropertyChangingEventHandler)
                Me.RemoveEventHandler("t02Col2Changing", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As cTable02FieldChangingEventArgs)
                Dim loHandler As cTable02FieldPropertyChangingEventHandler = CType(Me.GetEventHandler("t02Col2Changing"), cTable02FieldPropertyChangingEventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont02Col2Changing(sender As Object, e As cTable02FieldChangingEventArgs)
            RaiseEvent t02Col2Changing(sender, e)
        End Sub

        ''' <summary>
        ''' Raised on every read of t02ID. Handlers can substitute ValueToReturn without touching
        ''' the row.
        ''' </summary>
        Public Custom Event t02IDAccessing As cTable02FieldPropertyAccessingEventHandler
            AddHandler(ByVal value As cTable02FieldPropertyAccessingEventHandler)
                Me.AddEventHandler("t02IDAccessing", value)
            End AddHandler
            RemoveHandler(ByVal value As cTable02FieldPropertyAccessingEventHandler)
                Me.RemoveEventHandler("t02IDAccessing", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As cTable02FieldAccessingEventArgs)
                Dim loHandler As cTable02FieldPropertyAccessingEventHandler = CType(Me.GetEventHandler("t02IDAccessing"), cTable02FieldPropertyAccessingEventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        ''' <summary>
        ''' Private raiser used only by the t02ID getter, so every property read passes through the
        ''' keyed Accessing lookup.
        ''' </summary>
        Private Sub Ont02IDAccessing(sender As Object, e As cTable02FieldAccessingEventArgs)
            RaiseEvent t02IDAccessing(sender, e)
        End Sub

        Public Custom Event t01IDAccessing As cTable02FieldPropertyAccessingEventHandler
            AddHandler(ByVal value As cTable02FieldPropertyAccessingEventHandler)
                Me.AddEventHandler("t01IDAccessing", value)
            End AddHandler
            RemoveHandler(ByVal value As cTable02FieldPropertyAccessingEventHandler)
                Me.RemoveEventHandler("t01IDAccessing", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As cTable02FieldAccessingEventArgs)
                Dim loHandler As cTable02FieldPropertyAccessingEventHandler = CType(Me.GetEventHandler("t01IDAccessing"), cTable02FieldPropertyAccessingEventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont01IDAccessing(sender As Object, e As cTable02FieldAccessingEventArgs)
            RaiseEvent t01IDAccessing(sender, e)
        End Sub

        Public Custom Event t02Col1Accessing As cTable02FieldPropertyAccessingEventHandler
            AddHandler(ByVal value As cTable02FieldPropertyAccessingEventHandler)
                Me.AddEventHandler("t02Col1Accessing", value)
            End AddHandler
            RemoveHandler(ByVal value As cTable02FieldPropertyAccessingEventHandler)
                Me.RemoveEventHandler("t02Col1Accessing", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As cTable02FieldAccessingEventArgs)
                Dim loHandler As cTable02FieldPropertyAccessingEventHandler = CType(Me.GetEventHandler("t02Col1Accessing"), cTable02FieldPropertyAccessingEventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont02Col1Accessing(sender As Object, e As cTable02FieldAccessingEventArgs)
            RaiseEvent t02Col1Accessing(sender, e)
        End Sub

        Public Custom Event t02Col2Accessing As cTable02FieldPropertyAccessingEventHandler
            AddHandler(ByVal value As cTable02FieldPropertyAccessingEventHandler)
                Me.AddEventHandler("t02Col2Accessing", value)
            End AddHandler
            RemoveHandler(ByVal value As cTable02FieldPropertyAccessingEventHandler)
                Me.RemoveEventHandler("t02Col2Accessing", value)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As cTable02FieldAccessingEventArgs)
                Dim loHandler As cTable02FieldPropertyAccessingEventHandler = CType(Me.GetEventHandler("t02Col2Accessing"), cTable02FieldPropertyAccessingEventHandler)
                If loHandler IsNot Nothing Then
                    loHandler.Invoke(sender, e)
                End If
            End RaiseEvent
        End Event

        Private Sub Ont02Col2Accessing(sender As Object, e As cTable02FieldAccessingEventArgs)
            RaiseEvent t02Col2Accessing(sender, e)
        End Sub


#End Region

#Region "Field level event classes"

        ''' <summary>
        ''' Handler type for all four Accessing events; its args carry the field as a member of this
        ''' class's enum.
        ''' </summary>
        Public Delegate Sub cTable02FieldPropertyAccessingEventHandler(ByVal sender As Object, ByVal e As cTable02FieldAccessingEventArgs)

        Public Delegate Sub cTable02FieldPropertyChangingEventHandler(ByVal sender As Object, ByVal e As cTable02FieldChangingEventArgs)

        ''' <summary>
        ''' Narrows the base changing args to this table's enum, so handlers can test FieldChanging
        ''' against cTable02FieldNames members directly.
        ''' </summary>
        Public Class cTable02FieldChangingEventArgs
            Inherits FieldPropertyChangingEventArgs
            Public Overloads ReadOnly Property FieldChanging() As cTable02FieldNames
                Get
                    ' Field is cast back to this enum. The cast succeeds for args built through
                    ' the constructor below, which only accepts this enum type.
                    Return CType(Field, cTable02FieldNames)
                End Get
            End Property

            Public Sub New(ByVal FieldProperty As cTable02FieldNames, ByVal Value As Object)
                MyBase.New(FieldProperty, Value)
            End Sub
        End Class

        ''' <summary>
        ''' Counterpart for reads, with FieldAccessing returning the field as a cTable02FieldNames
        ''' member.
        ''' </summary>
        Public Class cTable02FieldAccessingEventArgs
            Inherits FieldPropertyAccessingEventArgs
            Public Overloads ReadOnly Property FieldAccessing() As cTable02FieldNames
                Get
                    Return CType(Field, cTable02FieldNames)
                End Get
            End Property

            Public Sub New(ByVal FieldProperty As cTable02FieldNames, ByVal Value As Object)
                MyBase.New(FieldProperty, Value)
            End Sub
        End Class


#End Region

#Region "Enum for the Fields"

        ''' <summary>
        ''' Member order matches AllFieldNames and CreateTableSchema, and each member name equals
        ''' its column name; _FieldEnums relies on that to map names to members.
        ''' </summary>
        Public Enum cTable02FieldNames
            t02ID
            t01ID
            t02Col1
            t02Col2
            ' The field name specified when the current field security event is for a non-existing
            ' custom field or it is for the table level security check (not for a specific field).
            CUSTOM_FIELD
        End Enum

        ''' <summary>
        ''' Tells the base which enum describes this table's fields.
        ''' </summary>
        Public Overrides Function GetFieldEnumType() As Type
            Return GetType(cTable02FieldNames)
        End Function

        ''' <summary>
        ''' Builds the security args as the generic form typed to this table's enum, so
        ''' CheckFieldSecurity handlers get a typed field.
        ''' </summary>
        Protected Overrides Function CreateNewFieldSecurityEventArgs( _
            ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As PermissionInfo) As CheckFieldSecurityEventArgsBase
            Return New CheckFieldSecurityEventArgs(Of cTable02FieldNames)(Field, CustomField, PermissionKey, Perm)
        End Function

        Public Delegate Sub CheckFieldSecurityEventHandler(ByVal sender As Object, ByVal e As CheckFieldSecurityEventArgs(Of cTable02FieldNames))

        Public Event CheckFieldSecurity As CheckFieldSecurityEventHandler

        ''' <summary>
        ''' Casts the base args back to the generic type. This relies on the args having been made
        ''' by CreateNewFieldSecurityEventArgs above; args of any other type would make the cast
        ''' throw.
        ''' </summary>
        Protected Overrides Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
            RaiseEvent CheckFieldSecurity(Me, CType(e, CheckFieldSecurityEventArgs(Of cTable02FieldNames)))
        End Sub

#End Region

#Region "Declarations/Properties/Methods"

        ''' <summary>
        ''' Runs once per application domain, before the first instance or shared member of cTable02
        ''' is used. It fills every shared lookup, so each instance starts with complete metadata.
        ''' </summary>
        Shared Sub New()
            ' Only t02ID is listed, so the table has a single-column primary key.
            _PrimaryKeyFields = New String() {"t02ID"}

            ' Each descriptor is keyed by its column name; the base reads them through the
            ' PropertyDescriptors override.
            _PropertyDescriptors = New PropertyDescriptorDictionary(9)
            _PropertyDescriptors.Add("t02ID", New Field_t02ID_Descriptor())
            _PropertyDescriptors.Add("t01ID", New Field_t01ID_Descriptor())
            _PropertyDescriptors.Add("t02Col1", New Field_t02Col1_Descriptor())
            _PropertyDescriptors.Add("t02Col2", New Field_t02Col2_Descriptor())

            ' Capacities passed to these collections only presize them; four entries are added to
            ' each, matching the four columns.
            _AllFieldsList = New System.Collections.Generic.List(Of String)(4)
            _AllFieldsList.Add("t02ID")
            _AllFieldsList.Add("t01ID")
            _AllFieldsList.Add("t02Col1")
            _AllFieldsList.Add("t02Col2")

            ' Database types must agree with the .NET types in CreateTableSchema: Int32 with
            ' Integer, String with String, Boolean with Boolean.
            _FieldDbTypes = New System.Collections.Generic.Dictionary(Of String, System.Data.DbType)(4)
            _FieldDbTypes.Add("t02ID", System.Data.DbType.Int32)
            _FieldDbTypes.Add("t01ID", System.Data.DbType.Int32)
            _FieldDbTypes.Add("t02Col1", System.Data.DbType.String)
            _FieldDbTypes.Add("t02Col2", System.Data.DbType.Boolean)

            ' Holds five entries, not four, because CUSTOM_FIELD is mapped by name as well as the
            ' four columns.
            _FieldEnums = New BusinessLayerFieldEnumDictionary(5)
            _FieldEnums.Add("t02ID", cTable02FieldNames.t02ID)
            _FieldEnums.Add("t01ID", cTable02FieldNames.t01ID)
            _FieldEnums.Add("t02Col1", cTable02FieldNames.t02Col1)
            _FieldEnums.Add("t02Col2", cTable02FieldNames.t02Col2)
            _FieldEnums.Add("CUSTOM_FIELD", cTable02FieldNames.CUSTOM_FIELD)

            ' Lengths per column: 4 for each integer, 50 for t02Col1 and 1 for the Boolean
            ' t02Col2.
            _FieldLengths = New System.Collections.Generic.Dictionary(Of String, Integer)(4)
            _FieldLengths.Add("t02ID", 4)
            _FieldLengths.Add("t01ID", 4)
            _FieldLengths.Add("t02Col1", 50)
            _FieldLengths.Add("t02Col2", 1)

            ' SQL Server types, stored as Integer values of the SqlDbType enum: Int, NVarChar and
            ' Bit, parallel to the generic DbTypes above.
            _FieldNativeDbTypes = New System.Collections.Generic.Dictionary(Of String, Integer)(4)
            _FieldNativeDbTypes.Add("t02ID", System.Data.SqlDbType.Int)
            _FieldNativeDbTypes.Add("t01ID", System.Data.SqlDbType.Int)
            _FieldNativeDbTypes.Add("t02Col1", System.Data.SqlDbType.NVarChar)
            _FieldNativeDbTypes.Add("t02Col2", System.Data.SqlDbType.Bit)

            _FieldPermissionKeys = New System.Collections.Generic.Dictionary(Of String, String)(4)
        End Sub

        Private Shared _PrimaryKeyFields() As String

        ''' <summary>
        ''' The getter has a side effect. The first call in the application returns False and sets
        ''' the shared flag, so every later call, from any instance, returns True.
        ''' </summary>
        Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
            Get
                Dim EvaluatedFlag As Boolean
                ' Set the field properties descriptors at the class level
                ' so that we will only do this once per application 
                ' execution.  See the overriden PropertyDescriptors property
                ' below to see why dictionary is returned for the properties
                ' descriptors.
                EvaluatedFlag = _AreCustomDescriptorsEvaluated
                _AreCustomDescriptorsEvaluated = True
                Return EvaluatedFlag
            End Get
        End Property

        ''' <summary>
        ''' Shared, so the once-only evaluation applies across all instances, not per object.
        ''' </summary>
        Private Shared _AreCustomDescriptorsEvaluated As Boolean = False
        Private Shared _PropertyDescriptors As PropertyDescriptorDictionary

        Protected Overrides ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary
            Get
                Return _PropertyDescriptors
            End Get
        End Property

        ''' <summary>
        ''' Shared by all four descriptor classes as the ComponentType they report.
        ''' </summary>
        Private Shared _ComponentType As Type = GetType(cTable02)

        ''' <summary>
        ''' Descriptor for t02ID. GetValue and SetValue go through the typed property, so binding
        ''' raises the same Accessing, Changing and Changed events as code does.
        ''' </summary>
        Private Class Field_t02ID_Descriptor
            Inherits FieldPropertyDescriptor
            Private _PropertyType As Type = GetType(Integer)

            Public Sub New()
                MyBase.New("t02ID")
            End Sub

            ''' <summary>
            ''' The component must be a cTable02; any other object makes the cast throw.
            ''' </summary>
            Public Overrides Function GetValue(ByVal component As Object) As Object
                Return CType(component, cTable02).t02ID
            End Function

            ''' <summary>
            ''' CType(Nothing, Integer) yields 0, so a binding that passes Nothing writes 0 to the
            ''' row rather than failing.
            ''' </summary>
            Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
                CType(component, cTable02).t02ID = CType(Value, Integer)
            End Sub

            Public Overrides ReadOnly Property PropertyType() As Type
                Get
                    Return _PropertyType
                End Get
            End Property

            Public Overrides ReadOnly Property ComponentType() As Type
                Get
                    Return _ComponentType
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Descriptor for t01ID, following the same pattern as the t02ID descriptor.
        ''' </summary>
        Private Class Field_t01ID_Descriptor
            Inherits FieldPropertyDescriptor
            Private _PropertyType As Type = GetType(Integer)

            Public Sub New()
                MyBase.New("t01ID")
            End Sub

            Public Overrides Function GetValue(ByVal component As Object) As Object
                Return CType(component, cTable02).t01ID
            End Function

            Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
                CType(component, cTable02).t01ID = CType(Value, Integer)
            End Sub

            Public Overrides ReadOnly Property PropertyType() As Type
                Get
                    Return _PropertyType
                End Get
            End Property

            Public Overrides ReadOnly Property ComponentType() As Type
                Get
                    Return _ComponentType
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Descriptor for t02Col1. A value of Nothing stays Nothing after CType to String and is
        ''' passed on to the setter as is.
        ''' </summary>
        Private Class Field_t02Col1_Descriptor
            Inherits FieldPropertyDescriptor
            Private _PropertyType As Type = GetType(String)

            Public Sub New()
                MyBase.New("t02Col1")
            End Sub

            Public Overrides Function GetValue(ByVal component As Object) As Object
                Return CType(component, cTable02).t02Col1
            End Function

            Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
                CType(component, cTable02).t02Col1 = CType(Value, String)
            End Sub

            Public Overrides ReadOnly Property PropertyType() As Type
                Get
                    Return _PropertyType
                End Get
            End Property

            Public Overrides ReadOnly Property ComponentType() As Type
                Get
                    Return _ComponentType
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Descriptor for t02Col2. CType(Nothing, Boolean) gives False, so a Nothing from a binding
        ''' is written as False.
        ''' </summary>
        Private Class Field_t02Col2_Descriptor
            Inherits FieldPropertyDescriptor
            Private _PropertyType As Type = GetType(Boolean)

            Public Sub New()
                MyBase.New("t02Col2")
            End Sub

            Public Overrides Function GetValue(ByVal component As Object) As Object
                Return CType(component, cTable02).t02Col2
            End Function

            Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
                CType(component, cTable02).t02Col2 = CType(Value, Boolean)
            End Sub

            Public Overrides ReadOnly Property PropertyType() As Type
                Get
                    Return _PropertyType
                End Get
            End Property

            Public Overrides ReadOnly Property ComponentType() As Type
                Get
                    Return _ComponentType
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Constructor used when deserializing. The base restores the state, and AddHandlers then
        ''' wires this instance's rule and default handlers, just as the other constructors do.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            InitializeComponent()
            AddHandlers()
        End Sub

        ''' <summary>
        ''' Designer constructor. It registers the object with the given container so the container
        ''' can dispose it; a Nothing container makes the Add call throw.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New(ByVal Container As IContainer)
            MyBase.New()
            Container.Add(Me)
            InitializeComponent()
            AddHandlers()
        End Sub

        ''' <summary>
        ''' Plain constructor with no container; disposal is then the caller's job.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            InitializeComponent()
            AddHandlers()
        End Sub

        ''' <summary>
        ''' Each constructor calls this exactly once. Calling it a second time would attach both
        ''' handlers twice, so they would run twice per event.
        ''' </summary>
        Private Sub AddHandlers()
            AddHandler Me.CheckRulesOnCurrentRow, AddressOf cTable02_CheckRulesOnCurrentRow
            AddHandler SetDefaultValues, AddressOf cTable02_SetDefaultValues
        End Sub

        ''' <summary>
        ''' Loads every row of M02.Table02, the same schema and table that TableSchema and TableName
        ''' give. SELECT * returns the columns in table order, not the AllFieldNames list.
        ''' </summary>
        Public Sub FillAll()
            Me.FillDataTable("SELECT * FROM M02.Table02")
        End Sub


#End Region

#Region "Check Rules"

        ''' <summary>
        ''' Handler for the base CheckRulesOnCurrentRow event. Its body is empty, so it adds no
        ''' broken rules. Rule checks written here would report failures through the AddBrokenRule
        ''' or AddBrokenRuleByKey overloads above.
        ''' </summary>
        Private Sub cTable02_CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)

        End Sub


#End Region

#Region "Set Default Values"
        ''' <summary>
        ''' Handler for the base SetDefaultValues event, wired in AddHandlers.
        ''' </summary>
        Private Sub cTable02_SetDefaultValues()
            ' Assigns through the property, not the row, so t01IDChanging fires and a handler may
            ' change the default. t01IDChanged fires only if the stored value was not already 0; a
            ' DBNull there counts as different.
            t01ID = 0

        End Sub

#End Region

    End Class
    
End Namespace
