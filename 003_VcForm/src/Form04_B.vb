''' <summary>
''' Runs one user-update statement in its own transaction on a connection the caller supplies. The
''' VcDb object given to the constructor builds the SQL, executes it, shows messages and writes
''' logs. A true result from the execute commits; otherwise the work is rolled back.
''' </summary>
Public Class Form04_B
    '=========================================================================
    Private prVcDb As VcDb
    '=========================================================================
    Sub New(ByVal pVcDb As VcDb)
        '
        prVcDb = pVcDb
        '
    End Sub
    '=========================================================================
    Sub Dispose()
        '
    End Sub
    '======================================================================================================
    Sub Sub_UserUpdate(ByRef pObjDbConnPara As Cls.Lib_DB.grObjDbConn_Para, ByVal pObjPara As Class1.grParaSet)
        Dim oleCmd As System.Data.OleDb.OleDbCommand = pObjDbConnPara.OleConn.CreateCommand
        '
        oleCmd.Connection = pObjDbConnPara.OleConn
        ' BeginTransaction is called before the Try, so a failure here, such as on a closed
        ' connection, is not caught by this method.
        oleCmd.Transaction = pObjDbConnPara.OleConn.BeginTransaction

        Try
            Dim strSQL As String = prVcDb.Fnc_SQLUpdateUser(pObjPara)

            If prVcDb.Fnc_LD_DbExecute(strSQL, oleCmd) Then
                oleCmd.Transaction.Commit()
                oleCmd.Dispose()
                ' Clearing the command stops Finally from disposing it twice and stops Catch from
                ' rolling back a transaction that is already finished.
                oleCmd = Nothing
            Else
                oleCmd.Transaction.Rollback()
                oleCmd.Dispose()
                oleCmd = Nothing
                prVcDb.Sub_LM_Message("E004", "", "")
            End If

        Catch ex As Exception
            ' An exception is logged, shows E004 like a false result, and rolls the update back.
            prVcDb.Sub_LF_LogOutPut(ex, "")
            prVcDb.Sub_LM_Message("E004", "", "")
            ' The command is still set only if the exception came before either branch cleared it.
            If Not oleCmd Is Nothing Then oleCmd.Transaction.Rollback()
        Finally
            If Not oleCmd Is Nothing Then oleCmd.Dispose() : oleCmd = Nothing
        End Try
    End Sub
    '======================================================================================================
End Class
