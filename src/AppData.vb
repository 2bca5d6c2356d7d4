Namespace Passwordstate

    ' The program's tables, kept in one XML file (the DataFile setting) with its schema.
    Friend Module AppData

        ''' <summary>
        ''' Every file read and write takes this lock; the group code holds it over a whole load,
        ''' change and save, which works because a thread may re-enter a lock it already holds.
        ''' </summary>
        Friend ReadOnly FileLock As New Object

        Private Function FilePath() As String
            Return HostingEnvironment.MapPath(ConfigurationManager.AppSettings("DataFile"))
        End Function

        Friend Function Load() As DataSet
            Dim data As New DataSet
            SyncLock FileLock
                data.ReadXml(FilePath())
            End SyncLock
            Return data
        End Function

        Friend Sub Save(data As DataSet)
            SyncLock FileLock
                data.WriteXml(FilePath(), XmlWriteMode.WriteSchema)
            End SyncLock
        End Sub

        Friend Function SignedInUserID() As String
            ' Nothing when the session holds no user.
            Return CStr(HttpContext.Current.Session("UserID"))
        End Function

    End Module

End Namespace
