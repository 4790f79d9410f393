Partial Class Frmデータ構造比較
    Inherits System.Windows.Forms.Form

End Class
