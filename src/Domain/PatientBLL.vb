Namespace Cylaza.Mediware.CAS.Domain

    Public Class PatientBLL

        ' A patient number has ten characters: a typed number gets its leading zeros.
        Public Function PatientNumberConvert(ByVal ptNo As String) As String
            Return ptNo.PadLeft(10, "0"c)
        End Function

    End Class

End Namespace
