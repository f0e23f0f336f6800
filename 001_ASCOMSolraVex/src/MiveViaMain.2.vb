Partial Class MiveViaMain
    Inherits System.Windows.Forms.Form

End Class
