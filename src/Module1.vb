' Writes one weighing record into the Eof table from the shared Utilitys strings and peeks the
' inbound MSMQ queue through QSys. The connection string comes from Trek.ini, or from the built-in
' default when the file or key is missing. The connection and command are created once and reused
' on each call.
Imports System
Imports System.Data.Oledb
Imports System.Data.sqlClient
Imports System.IO 'To get access to file operations
Module Module1

    Dim ConString As String = ReadINI("Sql", "ConString", "Trek.ini", "Data Source=dbhost.example\SQLEXPRESS;Initial Catalog=AutoRennetra;Integrated Security=True")
    Dim DBsql As New SqlConnection(ConString)
    Dim StoreSql As String = "Insert into Eof " & _
                    "(RegNo,TrailerNo,SemiNo,Date1,Date2,mass1,mass2,Dir,Reason) Values(@RegNo,@TrailerNo,@SemiNo,@Date1,@Date2,@mass1,@mass2,@Dir,@Reason)"
    ''' <summary>
    ''' Built once at module load and reused by every WriteEof call.
    ''' </summary>
    Dim SqlCmd As New SqlCommand(StoreSql, DBsql)

    Public Sub WriteEof()
        Try
            DBsql.Open()
            ' The parameters are cleared because the command is reused; otherwise a second call
            ' would add duplicate names.
            SqlCmd.Parameters.Clear()
            SqlCmd.Parameters.AddWithValue("@RegNo", Utilitys.TruckRegNo)
            SqlCmd.Parameters.AddWithValue("@TrailerNo", Utilitys.TrailerRegNo & "") ' & "" therefor it forces no nulls and inserts a "" into the field
            SqlCmd.Parameters.AddWithValue("@SemiNo", Utilitys.SemiRegNo & "") 'alternatively set to 1st scale ID
            SqlCmd.Parameters.AddWithValue("@Date1", Utilitys.Ddate1)
            SqlCmd.Parameters.AddWithValue("@Date2", Utilitys.Ddate2)
            SqlCmd.Parameters.AddWithValue("@mass1", Utilitys.Mmass1)
            SqlCmd.Parameters.AddWithValue("@mass2", Utilitys.Mmass2 & "") ' never set, so forced to "" as above
            SqlCmd.Parameters.AddWithValue("@Dir", Utilitys.DDir)
            SqlCmd.Parameters.AddWithValue("@Reason", Utilitys.RReason)
            SqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            ' Closing here keeps the shared connection closed between calls, so the next Open
            ' succeeds.
            DBsql.Close()
        End Try
    End Sub

    Public Sub MSMQ_Peek_1stMSG_In_Q1(ByVal queuePath As String)
        Try
            ' The queuePath argument is ignored: MesInQ is always used, and any exception is
            ' swallowed.
            RenneTra.QSys.PeekFirstMessage("", MSMQmodule.MesInQ)
        Catch
            '  Just go on
        End Try
    End Sub


End Module
