' Stand-in for the host: replaces the host's sign-in and role service (Secure.Interface). No one
' signs in here: the current user and the role come from the host's settings.
Namespace Secure.Interface

    Public Class LROOEUser
        Public Property ID As Integer
        Public Property PNR As String
        Public Property Name As String
    End Class

    Public Class LROOESecurityPolicy
        Public Property GroupLevel As Integer
        Public Property AllowWrite As Boolean
    End Class

    Public Class LROOESecurityProvider

        Public Shared ReadOnly Property CurrentUser As LROOEUser
            Get
                Return New LROOEUser With {.ID = ISH.PropertyService.Get("User.ID", 0),
                                           .PNR = ISH.PropertyService.Get("User.PNR", ""),
                                           .Name = ISH.PropertyService.Get("User.Name", "")}
            End Get
        End Property

        Public Shared Function GetInheritedSecPolicy(name As String) As LROOESecurityPolicy
            Return New LROOESecurityPolicy With {.GroupLevel = ISH.PropertyService.Get(name & ".GroupLevel", 900),
                                                 .AllowWrite = ISH.PropertyService.Get(name & ".AllowWrite", False)}
        End Function

        ''' <summary>The stand-in knows no per-property rights: the general ones apply.</summary>
        Public Shared Function GetInheritedSecPolicyProjectDependend(name As String, rkvID As String) As LROOESecurityPolicy
            Return GetInheritedSecPolicy(name)
        End Function
    End Class
End Namespace
