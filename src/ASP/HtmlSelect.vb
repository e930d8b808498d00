Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>The generated page's lists: keeps the items written in the markup through a data binding without a data source
    ''' (Mono's HtmlSelect empties them on every data binding).</summary>
    Public Class HtmlSelect
        Inherits System.Web.UI.HtmlControls.HtmlSelect

        Protected Overrides Sub OnDataBinding(ByVal e As System.EventArgs)
            Dim kept(Items.Count - 1) As ListItem
            Items.CopyTo(kept, 0)
            MyBase.OnDataBinding(e)
            If DataSource Is Nothing Then Items.AddRange(kept)
        End Sub
    End Class
End Namespace
