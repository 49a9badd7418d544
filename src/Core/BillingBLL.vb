Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Billing rules; the Medicine Return search only creates it.</summary>
    Public Class BillingBLL
    End Class
End Namespace
