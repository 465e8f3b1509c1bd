Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' The message stored for a patient, with its date, block flag, hospital code and user code.
    ''' </summary>
    Public Class PatientMessage
        Public Property BLDATE As Date
        Public Property MESSAGE As String
        Public Property MH_CODE As String
        Public Property PT_NO As String
        Public Property PTC_STOP As Char
        Public Property USCODE As String
    End Class

End Namespace
