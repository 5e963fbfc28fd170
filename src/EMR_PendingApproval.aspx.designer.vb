Option Strict On
Option Explicit On


Partial Public Class EMR_PendingApproval
End Class
