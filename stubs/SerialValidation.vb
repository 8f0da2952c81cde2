' Stand-in for the maker's serial (licence) validation (not available here): the maker's check cannot be had,
' so this one refuses every serial. There is no key, setting or other way around it: the licence stays in force.

Namespace SPC.Licensing

    ''' <summary>What a valid serial grants: its expiry date and the licensed modules.</summary>
    Public Class SerialLicense
        Public Property ExpiryDate As Date
        Public Property Modules As New Dictionary(Of String, Integer)
        Public Property Content As String
    End Class

    Public Class SerialValidation
        ''' <summary>Refuses every serial: gives Nothing and the reason.</summary>
        Public Shared Function Validate(content As String, ByRef reason As String) As SerialLicense
            reason = "The serial number is not valid"
            Return Nothing
        End Function
    End Class

End Namespace
