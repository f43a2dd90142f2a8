Public Class mFrmRptPrint
    Inherits Form
End Class
