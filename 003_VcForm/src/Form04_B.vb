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
        Dim prCmd As System.Data.OleDb.OleDbCommand = pObjDbConnPara.OleConn.CreateCommand
        '
        prCmd.Connection = pObjDbConnPara.OleConn
        ' OleDb needs the command to carry the connection's open transaction. This sits outside
        ' the Try, so a failure here reaches the caller unlogged.
        prCmd.Transaction = pObjDbConnPara.OleConn.BeginTransaction

        Try
            Dim com As String = prVcDb.Fnc_SQLUpdateUser(pObjPara)

            If prVcDb.Fnc_LD_DbExecute(com, prCmd) Then
                prCmd.Transaction.Commit()
                prCmd.Dispose()
                ' Clearing the reference stops the Finally block disposing it again.
                prCmd = Nothing
            Else
                prCmd.Transaction.Rollback()
                prCmd.Dispose()
                prCmd = Nothing
                prVcDb.Sub_LM_Message("E004", "", "")
            End If

        Catch ex As Exception
            ' An exception is logged, shows E004 like a false result, and rolls the update back.
            prVcDb.Sub_LF_LogOutPut(ex, "")
            prVcDb.Sub_LM_Message("E004", "", "")
            If Not prCmd Is Nothing Then prCmd.Transaction.Rollback()
        Finally
            ' The command is still set only when an exception skipped both branches.
            If Not prCmd Is Nothing Then prCmd.Dispose() : prCmd = Nothing
        End Try
    End Sub
    '======================================================================================================
End Class
