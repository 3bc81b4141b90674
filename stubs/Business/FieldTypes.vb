' Stand-in for the outside framework's field types: the descriptors, dictionaries and event args
' that the business objects in src/ build on.
Namespace Business

    Public Class RequiredFieldsCollection
        Inherits System.Collections.ObjectModel.Collection(Of String)
    End Class

    Public Interface IBusinessParentRelationship
    End Interface

    ''' <summary>Field name to the business object's field enum value.</summary>
    Public Class BusinessLayerFieldEnumDictionary
        Inherits Dictionary(Of String, [Enum])

        Public Sub New(ByVal Capacity As Integer)
            MyBase.New(Capacity)
        End Sub
    End Class

    Public Class PropertyDescriptorDictionary
        Inherits Dictionary(Of String, FieldPropertyDescriptor)

        Public Sub New(ByVal Capacity As Integer)
            MyBase.New(Capacity)
        End Sub
    End Class

    ''' <summary>Binds a field through the business object's typed property.</summary>
    Public MustInherit Class FieldPropertyDescriptor
        Inherits PropertyDescriptor

        Protected Sub New(ByVal FieldName As String)
            MyBase.New(FieldName, New Attribute() {})
        End Sub

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return False
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return False
        End Function
    End Class

    Public Class FieldPropertyChangingEventArgs
        Inherits EventArgs

        Public Sub New(ByVal Field As [Enum], ByVal FieldValue As Object)
            Me.Field = Field
            Me.FieldValue = FieldValue
        End Sub

        Public ReadOnly Property Field() As [Enum]
        ''' <summary>The value about to be stored; a handler may replace it.</summary>
        Public Property FieldValue() As Object
    End Class

    Public Class FieldPropertyAccessingEventArgs
        Inherits EventArgs

        Public Sub New(ByVal Field As [Enum], ByVal ValueToReturn As Object)
            Me.Field = Field
            Me.ValueToReturn = ValueToReturn
        End Sub

        Public ReadOnly Property Field() As [Enum]
        ''' <summary>The value the property returns; a handler may replace it.</summary>
        Public Property ValueToReturn() As Object
    End Class

    Public Class CheckFieldSecurityEventArgsBase
        Inherits EventArgs

        Public Sub New(ByVal CustomField As String, ByVal PermissionKey As String, ByVal Permission As Security.PermissionInfo)
            Me.CustomField = CustomField
            Me.PermissionKey = PermissionKey
            Me.Permission = Permission
        End Sub

        ''' <summary>The field name checked as CUSTOM_FIELD, when it is no column.</summary>
        Public ReadOnly Property CustomField() As String
        Public ReadOnly Property PermissionKey() As String
        Public ReadOnly Property Permission() As Security.PermissionInfo
    End Class

    Public Class CheckFieldSecurityEventArgs(Of T As Structure)
        Inherits CheckFieldSecurityEventArgsBase

        Public Sub New(ByVal Field As [Enum], ByVal CustomField As String, ByVal PermissionKey As String, ByVal Permission As Security.PermissionInfo)
            MyBase.New(CustomField, PermissionKey, Permission)
            Me.Field = DirectCast(CObj(Field), T)
        End Sub

        Public ReadOnly Property Field() As T
    End Class

    Public Class CheckRulesEventArgs
        Inherits EventArgs
    End Class

End Namespace
