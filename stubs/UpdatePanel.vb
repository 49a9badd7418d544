' Stand-in for the IAttributeAccessor part of .NET 4's System.Web.UI.UpdatePanel, which Mono's UpdatePanel lacks:
' the designer's New UpdatePanel() in Namespace ASP finds this class first. It keeps the attributes set on it and
' renders them on the panel's div.
Namespace ASP
    Public Class UpdatePanel
        Inherits System.Web.UI.UpdatePanel
        Implements IAttributeAccessor

        Private ReadOnly _attributes As New AttributeCollection(New StateBag(True))

        Public Function GetAttribute(ByVal key As String) As String Implements IAttributeAccessor.GetAttribute
            Return _attributes(key)
        End Function

        Public Sub SetAttribute(ByVal key As String, ByVal value As String) Implements IAttributeAccessor.SetAttribute
            _attributes(key) = value
        End Sub

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            _attributes.AddAttributes(writer)
            MyBase.Render(writer)
        End Sub
    End Class
End Namespace
