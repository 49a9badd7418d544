Imports System.Configuration
Imports Npgsql
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Medicine returns of the test pharmacy TPH and of another one, TPX, made anew for each test.</summary>
Public Module TestData
    ''' <summary>
    ''' Only TPH and TPX rows are deleted, so other pharmacies' rows stay. The five rows are then
    ''' dated relative to today, so the range tests hold on whatever day they run.
    ''' </summary>
    Public Sub Reset()
        Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Mediware").ConnectionString)
            connection.Open()
            Using command As New NpgsqlCommand("DELETE FROM MRETMAST WHERE OU_CODE IN ('TPH', 'TPX')", connection)
                command.ExecuteNonQuery()
            End Using
            Add(connection, "T1", "100001", Date.Today.AddHours(10), "TPH", "C", "PT0001", 123.4D, "N")
            ' 'R' stands for any value other than 'C', which the search reports as Credit.
            Add(connection, "T2", "100002", Date.Today.AddHours(11), "TPH", "R", "PT0002", 50D, "Y")
            ' 1439 minutes is 23:59, the last minute of the day five days back.
            Add(connection, "T3", "100003", Date.Today.AddDays(-5).AddMinutes(1439), "TPH", "C", "PT0001", 7D, "N")
            ' Noon six days back is one day before a range that starts five days back.
            Add(connection, "T4", "100004", Date.Today.AddDays(-6).AddHours(12), "TPH", "C", "PT0001", 9D, "N")
            ' This row repeats T1's MR_NO and patient under TPX, so it only stays hidden if a
            ' search keeps to the pharmacy.
            Add(connection, "T5", "100001", Date.Today.AddHours(9), "TPX", "C", "PT0001", 1D, "N")
        End Using
    End Sub

    Private Sub Add(connection As NpgsqlConnection, slno As String, mrNo As String, returned As DateTime, pharmacy As String,
                    cashCredit As String, patient As String, amount As Decimal, cancelled As String)
        ' The name, SA code, alias, receiver and user are the same fixed text for every row. Only
        ' the listed values vary, and they are passed as parameters.
        Using command As New NpgsqlCommand("INSERT INTO MRETMAST (MRC_SLNO, MR_NO, MRD_DATE, OU_CODE, MRC_CACR, PT_NO, HOC_PTNAME," &
                " SA_CODE, SAC_ALIAS, MRC_RECVBY, MRN_NETAMT, USC_NAME, MRC_CANCEL) VALUES (@slno, @mrNo, @returned, @pharmacy," &
                " @cashCredit, @patient, 'Test Patient', 'SA1', 'Self', 'Nurse', @amount, 'pharmacist', @cancelled)", connection)
            command.Parameters.AddWithValue("slno", slno)
            command.Parameters.AddWithValue("mrNo", mrNo)
            command.Parameters.AddWithValue("returned", returned)
            command.Parameters.AddWithValue("pharmacy", pharmacy)
            command.Parameters.AddWithValue("cashCredit", cashCredit)
            command.Parameters.AddWithValue("patient", patient)
            command.Parameters.AddWithValue("amount", amount)
            command.Parameters.AddWithValue("cancelled", cancelled)
            command.ExecuteNonQuery()
        End Using
    End Sub
End Module
