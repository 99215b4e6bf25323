Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Insurance of a visit. The re-visit screen creates it but, with the insurance tab disabled,
    ''' calls nothing on it.
    ''' </summary>
    Public Class InsuranceBLL
    End Class

End Namespace
