Imports Npgsql

' The tests' own rows in the site's database (the connection string of web.config).
Module Db

    Public Sub Execute(ByVal sql As String, ParamArray values() As Object)
        Using conn As New NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("MRD").ConnectionString)
            conn.Open()
            Using cmd As New NpgsqlCommand(sql, conn)
                For Each value As Object In values
                    cmd.Parameters.AddWithValue(If(value, DBNull.Value))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' Drops the patients whose numbers start with prefix, with their chart issues, and makes
    ' sure that the titles T1 (Mr.) and T2 (Mrs) stand.
    Public Sub Reset(ByVal prefix As String)
        Execute("DELETE FROM RECORDREQUISITION WHERE PT_NO LIKE $1", prefix & "%")
        Execute("DELETE FROM PATIENT WHERE PT_NO LIKE $1", prefix & "%")
        Execute("INSERT INTO SALUTATION VALUES ('T1', 'Mr.'), ('T2', 'Mrs') ON CONFLICT DO NOTHING")
    End Sub

    Public Sub AddPatient(ByVal ptNo As String, ByVal saCode As String, ByVal name As String)
        Execute("INSERT INTO PATIENT (PT_NO, SA_CODE, PTC_PTNAME) VALUES ($1, $2, $3)", ptNo, saCode, name)
    End Sub

    Public Sub AddIssue(ByVal hoCode As String, ByVal ptNo As String, ByVal day As Date, ByVal description As String)
        Execute("INSERT INTO RECORDREQUISITION (RRC_MHCODE, PT_NO, RRD_DATE, RRC_DESC) VALUES ($1, $2, $3, $4)", hoCode, ptNo, day, description)
    End Sub

End Module
