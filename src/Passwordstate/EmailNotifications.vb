Namespace Passwordstate
    ''' <summary>
    ''' The email notifications a user account receives. A notification is on for a user while no row of
    ''' BlockedEmailNotifications holds it: its NotificationID then reads 0, else that row's ID.
    ''' </summary>
    Public Module EmailNotifications
        Public Function QueryEmailNotifications(UserID As String) As DataTable
            Return Query("SELECT t.EmailTemplateID, t.Category, t.Description AS Description2, IFNULL(b.NotificationID, 0) AS NotificationID " &
                         "FROM EmailTemplates t LEFT JOIN BlockedEmailNotifications b ON b.EmailTemplateID = t.EmailTemplateID AND b.UserAccountID = @UserID " &
                         "ORDER BY t.Category, t.Description", "@UserID", UserID)
        End Function

        Public Sub ToggleEmailNotificationStatus(EmailTemplateID As String, UserID As String)
            If Execute("DELETE FROM BlockedEmailNotifications WHERE EmailTemplateID = @EmailTemplateID AND UserAccountID = @UserID",
                       "@EmailTemplateID", EmailTemplateID, "@UserID", UserID) = 0 Then
                Execute("INSERT INTO BlockedEmailNotifications (UserAccountID, EmailTemplateID) VALUES (@UserID, @EmailTemplateID)",
                        "@UserID", UserID, "@EmailTemplateID", EmailTemplateID)
            End If
        End Sub

        Public Sub EnabledAllEmailNotifications(UserID As String)
            Execute("DELETE FROM BlockedEmailNotifications WHERE UserAccountID = @UserID", "@UserID", UserID)
        End Sub

        Public Sub DisableAllEmailNotifications(UserID As String)
            Execute("INSERT INTO BlockedEmailNotifications (UserAccountID, EmailTemplateID) SELECT @UserID, EmailTemplateID FROM EmailTemplates " &
                    "WHERE EmailTemplateID NOT IN (SELECT EmailTemplateID FROM BlockedEmailNotifications WHERE UserAccountID = @UserID)", "@UserID", UserID)
        End Sub

        ''' <summary>True when the user belongs to that email notification group, or to any where GroupName is "".</summary>
        Public Function QueryUserHasNotificationGroups(GroupName As String, UserID As String) As Boolean
            Return Query("SELECT GroupName FROM EmailNotificationGroupMembers WHERE UserAccountID = @UserID AND (@GroupName = '' OR GroupName = @GroupName)",
                         "@UserID", UserID, "@GroupName", GroupName).Rows.Count > 0
        End Function
    End Module
End Namespace
