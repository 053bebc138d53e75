Namespace Cylaza.Sysatro.CAS.Core

    Public Class SettingsBLL

        ''' <summary>
        ''' The fields that must be filled in the screens of a module: MDC_SCREEN, MDC_FIELD.
        ''' </summary>
        Public Function GetMandatoryFieldsForModule(ByVal moduleCode As String) As DataTable
            Return GetDataTable("SELECT MDC_SCREEN, MDC_FIELD FROM MANDATORY_FIELD WHERE MDC_MODULE = @Module", "@Module", moduleCode)
        End Function

    End Class

End Namespace
