' Stand-in for the outside framework's BusinessLayer: the base of the business objects in src/.
' It keeps one table's rows in a DataTable shaped by CreateTableSchema, loads them from PostgreSQL
' through Npgsql, and keeps the field events' handlers by key.
Namespace Business

    <Serializable()> _
    Public MustInherit Class BusinessLayer
        Inherits Component
        Implements System.Runtime.Serialization.ISerializable

        Private Shared ReadOnly _Schemas As New Dictionary(Of Type, DataTable)
        Private ReadOnly _EventHandlers As New Dictionary(Of String, [Delegate])
        Private ReadOnly _BrokenRules As New List(Of KeyValuePair(Of String, String))
        Private _CurrentDataTable As DataTable
        Private _CurrentRowIndex As Integer = -1
        Private _RequiredFields As New RequiredFieldsCollection()
        Private _ParentRelationship As IBusinessParentRelationship

        Public Event CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)
        Public Event SetDefaultValues()
        Public Event CheckFieldSecurity(ByVal sender As Object, ByVal e As CheckFieldSecurityEventArgsBase)

        Public Sub New()
            Dim loSchema As DataTable = Nothing
            ' CreateTableSchema runs once per business object type; each instance gets a copy.
            SyncLock _Schemas
                If Not _Schemas.TryGetValue(Me.GetType(), loSchema) Then
                    loSchema = New DataTable(Me.TableName)
                    loSchema.Columns.AddRange(Me.CreateTableSchema())
                    _Schemas.Add(Me.GetType(), loSchema)
                End If
            End SyncLock
            _CurrentDataTable = loSchema.Clone()
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            _CurrentDataTable = DirectCast(info.GetValue("CurrentDataTable", GetType(DataTable)), DataTable)
            _CurrentRowIndex = info.GetInt32("CurrentRowIndex")
        End Sub

        Public Overridable Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.AddValue("CurrentDataTable", _CurrentDataTable)
            info.AddValue("CurrentRowIndex", _CurrentRowIndex)
        End Sub

#Region " Table description "

        Protected MustOverride ReadOnly Property AllFieldNames() As String
        Public MustOverride ReadOnly Property Database() As String
        Public MustOverride ReadOnly Property PrimaryKeyFields() As String()
        Public MustOverride ReadOnly Property TableName() As String
        Public MustOverride ReadOnly Property TableSchema() As String
        Protected MustOverride Function CreateTableSchema() As DataColumn()
        Public MustOverride ReadOnly Property AllFieldsList() As List(Of String)
        Public MustOverride ReadOnly Property FieldDbTypes() As Dictionary(Of String, DbType)
        Public MustOverride ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
        Public MustOverride ReadOnly Property FieldLengths() As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldNativeDbTypes() As Dictionary(Of String, Integer)
        Public MustOverride ReadOnly Property FieldPermissionKeys() As Dictionary(Of String, String)
        Protected MustOverride ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
        ' Friend as well, so that the bound web controls write through the object's own descriptors.
        Protected Friend MustOverride ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary
        Public MustOverride Function GetFieldEnumType() As Type

        Public Overridable Property RequiredFields() As RequiredFieldsCollection
            Get
                Return _RequiredFields
            End Get
            Set(ByVal value As RequiredFieldsCollection)
                _RequiredFields = value
            End Set
        End Property

        Public Overridable Property ParentRelationship() As IBusinessParentRelationship
            Get
                Return _ParentRelationship
            End Get
            Set(ByVal value As IBusinessParentRelationship)
                _ParentRelationship = value
            End Set
        End Property

#End Region

#Region " Rows "

        ''' <summary>The current row, or Nothing when the table holds none.</summary>
        Public ReadOnly Property CurrentRow() As DataRow
            Get
                If _CurrentRowIndex < 0 OrElse _CurrentRowIndex >= _CurrentDataTable.Rows.Count Then Return Nothing
                Return _CurrentDataTable.Rows(_CurrentRowIndex)
            End Get
        End Property

        ''' <summary>All the rows, for the bound web controls that list them.</summary>
        Friend ReadOnly Property CurrentDataTable() As DataTable
            Get
                Return _CurrentDataTable
            End Get
        End Property

        ''' <summary>Appends a new row, makes it the current row and raises SetDefaultValues.</summary>
        Public Sub Add()
            _CurrentDataTable.Rows.Add(_CurrentDataTable.NewRow())
            _CurrentRowIndex = _CurrentDataTable.Rows.Count - 1
            RaiseEvent SetDefaultValues()
        End Sub

        ''' <summary>
        ''' Replaces the rows with those the SQL returns, read on the connection string named by
        ''' Database, and makes the first one current.
        ''' </summary>
        Protected Sub FillDataTable(ByVal SqlStatement As String)
            Dim lcConnection As String = System.Configuration.ConfigurationManager.ConnectionStrings(Me.Database).ConnectionString
            Using loConnection As New Npgsql.NpgsqlConnection(lcConnection), loAdapter As New Npgsql.NpgsqlDataAdapter(SqlStatement, loConnection)
                _CurrentDataTable.Clear()
                loAdapter.Fill(_CurrentDataTable)
            End Using
            _CurrentRowIndex = If(_CurrentDataTable.Rows.Count > 0, 0, -1)
        End Sub

#End Region

#Region " Field events "

        Protected Sub AddEventHandler(ByVal Key As String, ByVal Handler As [Delegate])
            _EventHandlers(Key) = [Delegate].Combine(Me.GetEventHandler(Key), Handler)
        End Sub

        Protected Sub RemoveEventHandler(ByVal Key As String, ByVal Handler As [Delegate])
            _EventHandlers(Key) = [Delegate].Remove(Me.GetEventHandler(Key), Handler)
        End Sub

        ''' <summary>The handlers kept under the key, or Nothing when there are none.</summary>
        Protected Function GetEventHandler(ByVal Key As String) As [Delegate]
            Dim loHandler As [Delegate] = Nothing
            _EventHandlers.TryGetValue(Key, loHandler)
            Return loHandler
        End Function

#End Region

#Region " Field security and rules "

        ''' <summary>
        ''' Raises the field security check for a field about to be bound; a name that is no
        ''' column is checked as CUSTOM_FIELD.
        ''' </summary>
        Public Sub CheckSecurityOnField(ByVal FieldName As String)
            Dim loField As [Enum] = Nothing
            Dim lcCustomField As String = Nothing
            Dim lcPermissionKey As String = Nothing
            If Not Me.FieldEnums.TryGetValue(FieldName, loField) Then
                loField = Me.FieldEnums("CUSTOM_FIELD")
                lcCustomField = FieldName
            End If
            Me.FieldPermissionKeys.TryGetValue(FieldName, lcPermissionKey)
            Me.OnCheckFieldSecurity(Me.CreateNewFieldSecurityEventArgs(loField, lcCustomField, lcPermissionKey, New Security.PermissionInfo()))
        End Sub

        Protected MustOverride Function CreateNewFieldSecurityEventArgs(ByVal Field As [Enum], ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As Security.PermissionInfo) As CheckFieldSecurityEventArgsBase

        Protected Overridable Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
            RaiseEvent CheckFieldSecurity(Me, e)
        End Sub

        Protected Sub AddBrokenRule(ByVal Field As [Enum], ByVal ErrorMessage As String)
            Me.AddBrokenRule([Enum].GetName(Me.GetFieldEnumType(), Field), ErrorMessage)
        End Sub

        Protected Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
            _BrokenRules.Add(New KeyValuePair(Of String, String)(FieldName, ErrorMessage))
        End Sub

        Protected Sub AddBrokenRuleByKey(ByVal Field As [Enum], ByVal ErrorMessageKey As String)
            Me.AddBrokenRule(Field, ErrorMessageKey)
        End Sub

        Protected Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
            Me.AddBrokenRule(FieldName, ErrorMessageKey)
        End Sub

#End Region

    End Class

End Namespace
