' Base page for the site's pages: it holds shared WithEvents fields, resolves type names
' case-insensitively for StrataFrame, and reads the compilation configuration section.
Option Strict On

Imports MicroFour.StrataFrame.Tools
Imports System.Web.Configuration

Public Class ApplicationBasePage
    Inherits MicroFour.StrataFrame.UI.Web.BasePage
    Implements MicroFour.StrataFrame.Tools.ITypeResolver

    Public WithEvents itable01 As M01.cTable01
    Public WithEvents itable02 As M02.cTable02
    Public WithEvents itable03 As M03.cTable03
    Public WithEvents itable04 As M04.cTable04


    Public Function ResolveType(ByVal TypeName As String) As Type Implements ITypeResolver.ResolveType
        ' Matches names case-insensitively and returns Nothing instead of throwing when a name
        ' cannot be resolved.
        Return Type.GetType(TypeName, False, True)
    End Function

    Public Function GetCompilationSection() As CompilationSection
        Return CType(WebConfigurationManager.GetSection("system.web/compilation"), CompilationSection)
    End Function

End Class
