Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Out-patient advances; the patient message page only creates it.
    ''' </summary>
    Public Class OPAdvanceBLL
    End Class

End Namespace
