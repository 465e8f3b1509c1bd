Imports System.Configuration
Imports System.Data.Common
Imports Cylaza.Mediware.CAS.Core
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Out-patient data: the patient's details with the patient's message, and saving or deleting
    ''' that message.
    ''' </summary>
    Public Class OutPatientBLL

        Private Shared Function OpenConnection() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ''' <summary>
        ''' One row for the patient, or none when no patient has that number. PTC_STOP is the list
        ''' position of the stored flag on the page: 0 for Y; 1 for N and where there is no message.
        ''' </summary>
        Public Function GetPatietDetWithBlockMsg(ByVal ptNo As String, ByVal x As String) As DataTable
            Dim tbl As New DataTable
            Using connection As NpgsqlConnection = OpenConnection(),
                  command As New NpgsqlCommand("SELECT p.ptc_ptname, p.sex, p.ptc_mobile, p.ptaddress, p.ptc_ptmerge, " &
                      "m.bld_date, m.ptc_desc, CASE WHEN m.ptc_stop = 'Y' THEN 0 ELSE 1 END AS ptc_stop " &
                      "FROM patient p LEFT JOIN patient_message m ON m.pt_no = p.pt_no WHERE p.pt_no = @ptNo", connection)
                command.Parameters.AddWithValue("ptNo", ptNo)
                Using reader As NpgsqlDataReader = command.ExecuteReader()
                    tbl.Load(reader)
                End Using
            End Using
            Return tbl
        End Function

        ''' <summary>
        ''' Stores the patient's one message and an application log row in one transaction. False when
        ''' the database refuses.
        ''' </summary>
        Public Function SavePatientMessage(ByVal appLog As ApplogDto, ByVal message As PatientMessage) As Boolean
            Try
                Using connection As NpgsqlConnection = OpenConnection(),
                      transaction As NpgsqlTransaction = connection.BeginTransaction()
                    Using command As New NpgsqlCommand("INSERT INTO patient_message (pt_no, bld_date, ptc_desc, ptc_stop, mh_code, uscode) " &
                          "VALUES (@ptNo, @date, @desc, @stop, @hoCode, @userCode) ON CONFLICT (pt_no) DO UPDATE SET " &
                          "bld_date = EXCLUDED.bld_date, ptc_desc = EXCLUDED.ptc_desc, ptc_stop = EXCLUDED.ptc_stop, " &
                          "mh_code = EXCLUDED.mh_code, uscode = EXCLUDED.uscode", connection, transaction)
                        command.Parameters.AddWithValue("ptNo", message.PT_NO)
                        command.Parameters.AddWithValue("date", message.BLDATE.Date)
                        command.Parameters.AddWithValue("desc", message.MESSAGE)
                        command.Parameters.AddWithValue("stop", message.PTC_STOP.ToString())
                        command.Parameters.AddWithValue("hoCode", message.MH_CODE)
                        command.Parameters.AddWithValue("userCode", message.USCODE)
                        command.ExecuteNonQuery()
                    End Using
                    Using command As New NpgsqlCommand("INSERT INTO app_log (apc_after, uscode, pt_no, log_time) " &
                          "VALUES (@after, @userCode, @ptNo, now())", connection, transaction)
                        command.Parameters.AddWithValue("after", If(appLog.APC_AFTER, ""))
                        command.Parameters.AddWithValue("userCode", message.USCODE)
                        command.Parameters.AddWithValue("ptNo", message.PT_NO)
                        command.ExecuteNonQuery()
                    End Using
                    transaction.Commit()
                End Using
                Return True
            Catch ex As DbException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Removes the patient's message. False when the database refuses.
        ''' </summary>
        Public Function DeletePatientMessage(ByVal ptNo As String) As Boolean
            Try
                Using connection As NpgsqlConnection = OpenConnection(),
                      command As New NpgsqlCommand("DELETE FROM patient_message WHERE pt_no = @ptNo", connection)
                    command.Parameters.AddWithValue("ptNo", ptNo)
                    command.ExecuteNonQuery()
                End Using
                Return True
            Catch ex As DbException
                Return False
            End Try
        End Function

    End Class

End Namespace
