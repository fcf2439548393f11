Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' One entry of the application log: what a user changed, before and after.
    ''' </summary>
    Public Class ApplogDto
        Public APC_MODULE As String
        Public APC_TYPE As String
        Public APC_BEFORE As String
        Public APC_ACTION As String
        Public APC_AFTER As String
        Public APC_REASON As String
        Public US_CODE As String
        Public apc_mhcode As String
    End Class

End Namespace
