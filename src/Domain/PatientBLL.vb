Namespace Cylaza.Mediware.CAS.Domain

    Public Class PatientBLL

        ''' <summary>
        ''' The stored form of a typed patient number: trimmed, upper case, and an all-digit number
        ''' padded with leading zeros to the 10 characters of the patient box.
        ''' </summary>
        Public Function PatientNumberConvert(ByVal number As String) As String
            Dim converted As String = number.Trim().ToUpperInvariant()
            If converted.Length > 0 AndAlso converted.All(AddressOf Char.IsDigit) Then
                converted = converted.PadLeft(10, "0"c)
            End If
            Return converted
        End Function

    End Class

End Namespace
