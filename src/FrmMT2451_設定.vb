Public Class FrmMT2451_設定
    Inherits Form
End Class
