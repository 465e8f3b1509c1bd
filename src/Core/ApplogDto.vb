Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' An application log entry; APC_AFTER holds the value after the change.
    ''' </summary>
    Public Class ApplogDto
        Public Property APC_AFTER As String
    End Class

End Namespace
