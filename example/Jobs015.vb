Imports RALVELIX.Common
Imports RALVELIX.Pos
Imports RALVELIX.Pos.Entities
Imports RALVELIX.Pos.RmsHeadquarters

Partial Public Class Jobs

    ''' <summary>
    ''' The "RMSHQ" gateway on the headquarters database: lists the headquarters users and their
    ''' rights.
    ''' </summary>
    Public Shared Sub Job_HqGateway()
        Dim report As New Text.StringBuilder()
        ' This is the same data-layer factory as the RMS jobs, but with the headquarters
        ' connection, the "RMSHQ" gateway name and True as the last argument.
        Using data As IPosDataContext = PosGateway.CreatePosDataLayer(ConnectionManager.HeadquartersConnection.CreateDbConnection(), "RMSHQ", True)
            ' The loop variable is the concrete HQUser class, so each IHQUser element is cast. An
            ' element of another implementation would throw InvalidCastException.
            For Each user As HQUser In data.ListEntities(Of IHQUser)()
                report.AppendLine(user.Account & " (" & user.UserName & "): administrator " & user.HasRights(HqUserRights.AdministratorPrivleges) & ", approve worksheets " & user.HasRights(HqUserRights.ApproveWorksheets))
            Next
        End Using
        ' Without this line, an empty user table would show an empty message box.
        If report.Length = 0 Then report.AppendLine("No headquarters users.")
        Console.WriteLine(report.ToString())
        MessageBox.Show(report.ToString(), "Headquarters users")
    End Sub

End Class
