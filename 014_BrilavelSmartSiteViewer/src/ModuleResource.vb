''' <summary>
''' Declares a delegate type for reload callbacks that receive a new member record.
''' </summary>
Public Module ModuleResource
#Region "delegate"
    Public Delegate Sub DelegateReLoad(ByVal NewMember As Brilavel.SmartSite.Data.ClassRecMember)
#End Region

End Module
