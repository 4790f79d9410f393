Imports System.Data.Odbc
Imports gplib
Imports dblib


Partial Public Class frmデータ構造移行
    Inherits System.Windows.Forms.Form

End Class
