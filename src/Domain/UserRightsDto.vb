Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>What a user may do on one screen.</summary>
    Public Class UserRightsDto
        Public Property Add As Boolean
    End Class
End Namespace
