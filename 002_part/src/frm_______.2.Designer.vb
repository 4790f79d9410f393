Partial Class frmデータ構造移行
    Inherits System.Windows.Forms.Form

End Class
