Imports RALVELIX.Pos.Editors.RmsHQStyle
Imports RALVELIX.Pos.Entities

Partial Public Class Jobs

    ''' <summary>A headquarters user logs on with account and password (HQUser table); the user who logged on is shown.</summary>
    Public Shared Sub Job_HqUserLogon()
        Dim user As IHQUser = RmsHqLogonProcess.PerformLogon("Example", LogonRights.Any)
        MessageBox.Show(If(user Is Nothing, "(nobody logged on)", user.Account & " (" & user.Username & ")"), "Headquarters logon")
    End Sub

End Class
