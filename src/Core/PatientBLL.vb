Namespace Cylaza.Mediware.CAS.Core
    Public Class PatientBLL
        ''' <summary>The stored form of a typed patient number.</summary>
        Public Function PatientNumberConvert(ByVal patientNumber As String) As String
            Return patientNumber.Trim().ToUpperInvariant()
        End Function
    End Class
End Namespace
