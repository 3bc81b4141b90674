' Stand-in for the outside framework's designer attribute that marks a business object's field
' properties; it only marks them.
Namespace UI.Windows.Forms

    <AttributeUsage(AttributeTargets.Property)> _
    Public Class BusinessFieldDisplayInEditorAttribute
        Inherits Attribute
    End Class

End Namespace
