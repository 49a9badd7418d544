Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>The hospital's settings row.</summary>
    Public Class HospitalDto
        ''' <summary>Decimal places that amounts are shown with.</summary>
        Public Property HospitalDecimal As Decimal
    End Class
End Namespace
