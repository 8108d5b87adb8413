Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Parameter settings; the list page only creates one.</summary>
    Public Class LABParameterSettingDTO
    End Class
End Namespace
