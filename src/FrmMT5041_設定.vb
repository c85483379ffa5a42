Public Class FrmMT5041_設定
    Inherits Form
End Class
