Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>A hospital (MH_CODE) as the hospital master holds it.</summary>
    Public Class HospitalDto
        Public Property HospitalDecimal As String
    End Class

    ''' <summary>The site-wide settings of the hospital system.</summary>
    Public Class HospitalSettingsDto
        Public Property WebImagePath As String
    End Class

    ''' <summary>What a user may do on one screen.</summary>
    Public Class UserRightsDto
        Public Property Add As Boolean
        Public Property Edit As Boolean
        Public Property Delete As Boolean
    End Class

    ''' <summary>An application-log entry.</summary>
    Public Class ApplogDto
    End Class

    ''' <summary>Search criteria of a Retrieve call; empty means all rows.</summary>
    Public Class Criteria
    End Class

End Namespace
