Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Prescription lines of consultation notes.
    ''' </summary>
    Public Class PrescriptionBLL

        ''' <summary>
        ''' The prescription lines of consultation note OpnKey whose approval flag equals Approved
        ''' ("N": not yet approved). The last three arguments select nothing.
        ''' </summary>
        Public Function LoadPrescription(ByVal OpnKey As Long, ByVal Approved As String, ByVal Reserved1 As String, ByVal Reserved2 As String, ByVal Reserved3 As String) As DataTable
            Return DataHelper.GetDataTable(
                "SELECT PRESCRIPTIONKEY, OPNKEY, DRUG, DOSE, APPROVED FROM PRESCRIPTION WHERE OPNKEY = @OpnKey AND APPROVED = @Approved ORDER BY PRESCRIPTIONKEY",
                "@OpnKey", OpnKey, "@Approved", Approved)
        End Function
    End Class
End Namespace
