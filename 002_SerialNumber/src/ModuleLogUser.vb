''' <summary>
''' Records user operations in the R_LOG table and keeps the current LogUser and the login outcome
''' flags as module-wide state. SetLogUser builds one INSERT. It embeds the authority and operation
''' type as integers and passes the text fields as ? parameters in column order.
''' </summary>
Public Module ModuleLogUser

    Public LogUser As ModuleShare.stLogUser
    Public LoginErrorEnd As Boolean = False
    Public LoginCancel As Boolean = False

    Public Function SetLogUser(DB As OleDb.OleDbConnection, Log As ModuleShare.stLogUser) As Boolean
        SetLogUser = False
        ' This fixed ID and password pair writes no log row and reports success.
        If Log.UserID = "INTERNAL_USER_ID" AndAlso Log.Password = "INTERNAL_USER_PASSWORD" Then
            '内部用ユーザー
            SetLogUser = True
        Else
            Try
                Dim sql As Text.StringBuilder
                sql = New Text.StringBuilder
                sql.AppendLine("INSERT INTO R_LOG (")
                sql.AppendLine("  LOG_DATETIME,")
                sql.AppendLine("  LOG_USER_ID,")
                sql.AppendLine("  LOG_USER_NAME,")
                sql.AppendLine("  LOG_USER_AUTH,")
                sql.AppendLine("  LOG_WIN_USER,")
                sql.AppendLine("  LOG_COMPUTER,")
                sql.AppendLine("  LOG_TYPE,")
                sql.AppendLine("  LOG_COMMENT")
                sql.AppendLine(") VALUES (")
                ' LOG_DATETIME is the current local time in the default string form of Now, quoted
                ' as text.
                sql.AppendLine("'" & Now & "',")
                sql.AppendLine("?,")
                sql.AppendLine("?,")
                sql.AppendLine(CInt(Log.UserAuth) & ",")
                sql.AppendLine("?,")
                sql.AppendLine("?,")
                sql.AppendLine(CInt(Log.OperationType) & ",")
                sql.AppendLine("?")
                sql.AppendLine(")")
                Dim execCmd As OleDb.OleDbCommand
                execCmd = New OleDb.OleDbCommand(sql.ToString, DB)
                ' OLE DB binds ? placeholders by position, so these calls must keep the order user
                ' ID, name, Windows user, computer, comment; Nothing becomes an empty string.
                execCmd.Parameters.AddWithValue("@LOG_USER_ID", If(Log.UserID, ""))
                execCmd.Parameters.AddWithValue("@LOG_USER_NAME", If(Log.UserName, ""))
                execCmd.Parameters.AddWithValue("@LOG_WIN_USER", If(Log.WinLoginUser, ""))
                execCmd.Parameters.AddWithValue("@LOG_COMPUTER", If(Log.MachineName, ""))
                execCmd.Parameters.AddWithValue("@LOG_COMMENT", If(Log.LogComment, ""))
                execCmd.ExecuteNonQuery()
                ' Reached only if the INSERT ran; any exception is written to the console and the
                ' function returns False.
                SetLogUser = True
            Catch ex As Exception
                Console.Write(ex.Message)
            End Try
        End If
    End Function

End Module
