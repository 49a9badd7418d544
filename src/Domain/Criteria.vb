Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Search criteria handed to a Retrieve; the hospital settings need none.</summary>
    Public Class Criteria
    End Class
End Namespace
