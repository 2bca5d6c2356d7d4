Partial Public Class admin_securitygroups_addmember

End Class
