' Stand-in for the outside framework's web page and controls: the page hands its business objects
' to its bound controls, which list one business object's rows and bind their choice to a field
' of another.

Namespace UI.Web

    Public Class BasePage
        Inherits System.Web.UI.Page

        ''' <summary>The page's business objects by member name, for its bound controls.</summary>
        Friend ReadOnly BusinessObjects As New Dictionary(Of String, Business.BusinessLayer)

        ''' <summary>
        ''' Sets every business object member of the page: created on the session's first request
        ''' and kept in the session for the later ones.
        ''' </summary>
        Protected Overrides Sub OnInit(ByVal e As EventArgs)
            For Each loProperty As System.Reflection.PropertyInfo In Me.GetType().GetProperties(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If loProperty.CanWrite AndAlso GetType(Business.BusinessLayer).IsAssignableFrom(loProperty.PropertyType) Then
                    Dim lcKey As String = loProperty.DeclaringType.FullName & "." & loProperty.Name
                    Dim loBusinessObject As Business.BusinessLayer = TryCast(Me.Session(lcKey), Business.BusinessLayer)
                    If loBusinessObject Is Nothing Then
                        ' A postback goes on with the records of the session's first request: when the
                        ' session has lost them (it ended, or the host restarted), the page starts anew.
                        If Me.IsPostBack Then Me.Response.Redirect(Me.Request.RawUrl)
                        loBusinessObject = DirectCast(Activator.CreateInstance(loProperty.PropertyType), Business.BusinessLayer)
                        Me.Session(lcKey) = loBusinessObject
                    End If
                    loProperty.SetValue(Me, loBusinessObject, Nothing)
                    Me.BusinessObjects(loProperty.Name) = loBusinessObject
                End If
            Next
            MyBase.OnInit(e)
        End Sub
    End Class

    Public Class DropDownList
        Inherits System.Web.UI.WebControls.DropDownList

        ''' <summary>The type name of the business object that lists the items (DataTextField, DataValueField).</summary>
        Public Property ListBusinessObjectType() As String
        ''' <summary>The method that fills that business object, such as FillAll.</summary>
        Public Property ListPopulationMethod() As String
        ''' <summary>The name of the page's business object that the choice is bound to.</summary>
        Public Property BusinessObjectName() As String
        Public Property BindingField() As String

        Private ReadOnly Property BoundBusinessObject() As Business.BusinessLayer
            Get
                Return DirectCast(Me.Page, BasePage).BusinessObjects(Me.BusinessObjectName)
            End Get
        End Property

        ''' <summary>On postback, writes the choice through the business object's field descriptor.</summary>
        Protected Overrides Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As System.Collections.Specialized.NameValueCollection) As Boolean
            LoadPostData = MyBase.LoadPostData(postDataKey, postCollection)
            If Me.SelectedIndex >= 0 Then
                Dim loDescriptor As Business.FieldPropertyDescriptor = Me.BoundBusinessObject.PropertyDescriptors(Me.BindingField)
                loDescriptor.SetValue(Me.BoundBusinessObject, Convert.ChangeType(Me.SelectedValue, loDescriptor.PropertyType))
            End If
        End Function

        ''' <summary>Lists the rows, then selects the bound field's value once its security is checked.</summary>
        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            Dim loListType As Type = DirectCast(Me.Page, Tools.ITypeResolver).ResolveType(Me.ListBusinessObjectType)
            Dim loList As Business.BusinessLayer = DirectCast(Activator.CreateInstance(loListType), Business.BusinessLayer)
            loListType.GetMethod(Me.ListPopulationMethod).Invoke(loList, Nothing)
            Me.DataSource = loList.CurrentDataTable
            Me.DataBind()

            Me.BoundBusinessObject.CheckSecurityOnField(Me.BindingField)
            Dim loValue As Object = Me.BoundBusinessObject.PropertyDescriptors(Me.BindingField).GetValue(Me.BoundBusinessObject)
            Me.ClearSelection()
            Dim loItem As System.Web.UI.WebControls.ListItem = Me.Items.FindByValue(Convert.ToString(loValue))
            If loItem IsNot Nothing Then loItem.Selected = True
            MyBase.OnPreRender(e)
        End Sub
    End Class

    Public Class Button
        Inherits System.Web.UI.WebControls.Button
    End Class

End Namespace
