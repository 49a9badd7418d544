Imports System.Configuration
Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    Public Class HospitalBLL
        ''' <summary>The hospital settings rows.</summary>
        Public Function Retrieve(ByVal criteria As Criteria) As List(Of HospitalDto)
            Dim hospitals As New List(Of HospitalDto)
            ' Each call opens its own connection from the Mediware connection string, and the
            ' nested Using blocks close the reader, the command and the connection, even when a
            ' read throws.
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Mediware").ConnectionString)
                connection.Open()
                Using command As New NpgsqlCommand("SELECT HOSPITAL_DECIMAL FROM HOSPITAL", connection)
                    Using reader As NpgsqlDataReader = command.ExecuteReader()
                        While reader.Read()
                            ' Column 0 is read as a decimal, giving one HospitalDto per HOSPITAL
                            ' row. With no rows, the list comes back empty rather than Nothing.
                            hospitals.Add(New HospitalDto With {.HospitalDecimal = reader.GetDecimal(0)})
                        End While
                    End Using
                End Using
            End Using
            Return hospitals
        End Function
    End Class
End Namespace
