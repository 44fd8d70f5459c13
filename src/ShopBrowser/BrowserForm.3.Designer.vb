Namespace ShopBrowser
Partial Class BrowserForm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
