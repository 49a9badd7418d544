Imports System.Globalization
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports Xunit

''' <summary>The Core classes as the page calls them, against PostgreSQL.</summary>
Public Class DataTests
    ''' <summary>
    ''' This keeps every search to TPH, so TPX's row T5 stays out even though it shares MR_NO 100001
    ''' and patient PT0001 with T1.
    ''' </summary>
    Private Const Pharmacy As String = " AND MRETMAST.ou_code ='TPH'"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the rows that
    ''' TestData.Reset writes.
    ''' </summary>
    Public Sub New()
        TestData.Reset()
    End Sub

    ' The page's date range, as it writes it.
    Private Shared Function Range(fromDate As Date, toDate As Date) As String
        ' Both bounds use >= and <=, so both edge days count. The dates are formatted in the
        ' invariant culture, so the SQL text doesn't depend on the machine's culture.
        Return " AND TRUNC (MRETMAST.MRD_DATE) >=TO_DATE ('" + fromDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) + "', 'dd/mm/yyyy') AND TRUNC (MRETMAST.MRD_DATE) <=TO_DATE ('" + toDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) + "', 'dd/mm/yyyy')"
    End Function

    Private Shared Function Numbers(returns As DataTable) As String()
        ' The MR_NO values come out in row order, so comparing arrays also checks the ORDER BY.
        Return returns.Rows.Cast(Of DataRow)().Select(Function(row) CStr(row("MR_NO"))).ToArray()
    End Function

    <Fact>
    Public Sub ConvertToDateTakesOnlyExactDdMmYyyy()
        Dim result As DateTime
        Dim genFunction As New GenFunction()
        Assert.True(genFunction.ConvertToDate("05/12/2026", result, "dd/MM/yyyy"))
        ' Day comes before month, so "05/12/2026" is 5 December.
        Assert.Equal(New DateTime(2026, 12, 5), result)
        Assert.False(genFunction.ConvertToDate("2026-12-05", result, "dd/MM/yyyy"))
        ' An impossible calendar date fails the same way a wrong layout does.
        Assert.False(genFunction.ConvertToDate("31/02/2026", result, "dd/MM/yyyy"))
    End Sub

    <Fact>
    Public Sub SearchLabRefundKeepsToThePharmacyAndBothEdgesOfTheRange()
        ' T3 is at 23:59 on the From day, T1 and T2 are later than midnight on the To day; T4 is the day before From.
        Dim returns As DataTable = New MedicineReturnBLL().SearchLabRefund(Pharmacy & Range(Date.Today.AddDays(-5), Date.Today))
        ' MRD_DATE DESC puts T2 (11:00 today) before T1 (10:00 today), with T3 five days back
        ' last. T4, six days back, is outside the range.
        Assert.Equal({"100002", "100001", "100003"}, Numbers(returns))
        Assert.Equal("T1", returns.Rows(1)("MRC_SLNO"))
    End Sub

    <Fact>
    Public Sub SearchLabRefundFiltersByReturnNumberAndPatient()
        Dim medicineReturns As New MedicineReturnBLL()
        ' Among today's TPH rows, only 100002 contains 0002. Single throws if none match or more
        ' than one does.
        Dim cancelled As DataRow = medicineReturns.SearchLabRefund(Pharmacy & " AND MRETMAST.MR_NO LIKE '%0002%'" & Range(Date.Today, Date.Today)).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("Y", cancelled("MRC_CANCEL"))
        ' T2 was stored with 'R', which the CASE turns into Credit.
        Assert.Equal("Credit", cancelled("cacr"))
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), cancelled("MRD_DATE"))
        ' Over six days, PT0001 gives T1 and then T3. T4 is too old and T5 belongs to TPX.
        Assert.Equal({"100001", "100003"}, Numbers(medicineReturns.SearchLabRefund(Pharmacy & "  AND MRETMAST.PT_NO LIKE '%PT0001%'" & Range(Date.Today.AddDays(-5), Date.Today))))
    End Sub

    <Fact>
    Public Sub HospitalBLLReadsTheSettingsRow()
        ' ElementAtOrDefault(0) gives Nothing on an empty list, so a missing HOSPITAL row fails
        ' here with a null reference.
        Assert.Equal(2D, New HospitalBLL().Retrieve(New Criteria()).ElementAtOrDefault(0).HospitalDecimal)
    End Sub
End Class
