''' <summary>
''' Fixed codes that the parts share.
''' </summary>
Public Class Constants

    ''' <summary>Laboratory of an analysis sample; UNCLASSIFIED where no laboratory is known yet.</summary>
    Public Enum LaboratoryId
        UNCLASSIFIED = 0
    End Enum

End Class
