Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Outpatient consultations.
    ''' </summary>
    Public Class OpConsultBLL

        ''' <summary>
        ''' False when DoCode's consultation of visit VisitNo of patient pt_no is closed, True
        ''' otherwise. A VisitNo that isn't a number throws when the call converts it.
        ''' </summary>
        Public Function IsEditable(ByVal VisitNo As Long, ByVal pt_no As String, ByVal DoCode As String) As Boolean
            Dim dt As DataTable = DataHelper.GetDataTable(
                "SELECT 1 FROM CONSULTATION WHERE VISITSLNO = @VisitNo AND PTNO = @PtNo AND DOCODE = @DoCode AND CLOSED = 'Y'",
                "@VisitNo", VisitNo, "@PtNo", pt_no, "@DoCode", DoCode)
            Return dt.Rows.Count = 0
        End Function
    End Class
End Namespace
