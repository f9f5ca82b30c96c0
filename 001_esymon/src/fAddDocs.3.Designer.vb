Partial Class fAddDocs
    Inherits System.Windows.Forms.Form

End Class
