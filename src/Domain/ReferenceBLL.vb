Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Requests that one doctor sends another.
    ''' </summary>
    Public Class ReferenceBLL

        ''' <summary>
        ''' The approval requests sent to DOCODE that are still pending, oldest request first.
        ''' </summary>
        Public Function GetPendingApproval(ByVal DOCODE As String) As DataTable
            Return DataHelper.GetDataTable(
                "SELECT r.REQUESTDATE AS VREQTODATE, d.DOCTORNAME AS DOCTORTONAME, r.REQTODOCODE AS VREQTODOCODE," &
                " c.VISITSLNO, c.OPNKEY AS opnkey, p.PTNO, p.PATIENTNAME, p.SEX AS Sex, p.AGE" &
                " FROM APPROVALREQUEST r JOIN DOCTOR d ON d.DOCODE = r.REQTODOCODE" &
                " JOIN CONSULTATION c ON c.OPNKEY = r.OPNKEY JOIN PATIENT p ON p.PTNO = c.PTNO" &
                " WHERE r.REQTODOCODE = @DOCODE AND r.STATUS = 'P' ORDER BY r.REQUESTDATE, r.REQUESTKEY",
                "@DOCODE", DOCODE)
        End Function
    End Class
End Namespace
