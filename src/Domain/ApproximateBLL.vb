Namespace Cylaza.Mediware.CAS.Domain

    Public Class ApproximateBLL

        ''' <summary>The daily rent of a stay, all categories together (rdn_amount1).</summary>
        Public Function GetCategoryForRoomRentAmount(ByVal ipno As String, ByVal mhcode As String, ByVal rmslno As String, ByVal occupby As String) As DataTable
            Return Query("SELECT COALESCE(SUM(rd.rdn_amount), 0) AS rdn_amount1 FROM roomrentdetl rd JOIN roommove rm ON rm.rm_slno = rd.rm_slno " &
                "WHERE rm.ip_no = @p0 AND rm.rmc_mhcode = @p1 AND rd.rm_slno::text = @p2 AND rm.rmc_occupby = @p3", ipno, mhcode, rmslno, occupby)
        End Function

        ''' <summary>
        ''' The daily rent per category of the stays in rmslnos, a list of quoted serial numbers ("'12','13'").
        ''' The period arguments are not used: the rent lines carry no dates.
        ''' </summary>
        Public Function GetCategoryForRoomRentForSummary(ByVal ipno As String, ByVal mhcode As String, ByVal rmslnos As String, ByVal occupby As String, ByVal fromDate As Date, ByVal toDate As Date) As DataTable
            Dim slnos As String() = rmslnos.Replace("'", "").Split(","c).Select(Function(s) s.Trim()).ToArray()
            Return Query("SELECT rd.rm_slno, rd.pc_code, rd.rdn_amount FROM roomrentdetl rd JOIN roommove rm ON rm.rm_slno = rd.rm_slno " &
                "WHERE rm.ip_no = @p0 AND rm.rmc_mhcode = @p1 AND rd.rm_slno::text = ANY(@p2) AND rm.rmc_occupby = @p3 ORDER BY rd.rm_slno, rd.rdn_order",
                ipno, mhcode, slnos, occupby)
        End Function

        Public Function GetIPParamDetails(ByVal mhcode As String) As DataTable
            Return Query("SELECT * FROM ipparam WHERE mh_code = @p0", mhcode)
        End Function

        ''' <summary>Occupation and release (text dd/MM/yyyy hh:mm:ss tt) and release type of a stay; the date arguments are not used.</summary>
        Public Function GetPatientRommRentDetail(ByVal rmslno As String, ByVal occupby As String, ByVal ipno As String, ByVal mhcode As String, ByVal occupDate As Date, ByVal releaseDate As Object) As DataTable
            Return Query("SELECT TO_CHAR(rmd_occupdate, 'DD/MM/YYYY HH12:MI:SS AM') AS rmd_occupdate, TO_CHAR(rmd_relesedate, 'DD/MM/YYYY HH12:MI:SS AM') AS rmd_relesedate, " &
                "rmc_relesetype FROM roommove WHERE rm_slno::text = @p0 AND rmc_occupby = @p1 AND ip_no = @p2 AND rmc_mhcode = @p3", rmslno, occupby, ipno, mhcode)
        End Function

        ''' <summary>The time rent runs to for a room still occupied: now, as text dd/MM/yyyy hh:mm:ss tt.</summary>
        Public Function GetRommRentBaseHour() As String
            Return Convert.ToString(Scalar("SELECT TO_CHAR(LOCALTIMESTAMP, 'DD/MM/YYYY HH12:MI:SS AM')"))
        End Function

        ''' <summary>The hospital's room-rent base hours (0: rent by days), from the signed-in hospital or the only parameter row.</summary>
        Public Function GetRoomRentBaseHr() As String
            Dim context As HttpContext = HttpContext.Current
            Dim hocode As String = If(context Is Nothing OrElse context.Session Is Nothing, "", Convert.ToString(context.Session("HoCode")))
            Return Convert.ToString(Scalar("SELECT COALESCE((SELECT ipn_roomrentbasehr FROM ipparam WHERE mh_code = @p0 OR @p0 = '' ORDER BY mh_code LIMIT 1), 0)", hocode))
        End Function

        ''' <summary>"Y" when the bed's room type may bill half a day.</summary>
        Public Function GetRoomTypeCalc(ByVal bdcode As String) As String
            Return Convert.ToString(Scalar("SELECT rt.rtc_calc FROM bed b JOIN roomtype rt ON rt.rt_code = b.rt_code WHERE b.bd_code = @p0", bdcode))
        End Function

    End Class

End Namespace
