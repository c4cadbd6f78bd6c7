Partial Class usersDataSet

    Partial Class UsersDataTable

    End Class

End Class
