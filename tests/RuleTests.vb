Imports Project_SportclubDA
Imports Xunit

''' <summary>
''' The rules and error paths that the jobs rest on.
''' </summary>
<Collection("Database")>
Public Class RuleTests

    <Fact>
    Public Sub OpzoekingVanWatErNietIs_Werpt()
        ' A lookup of an id or name that isn't in the table throws IndexOutOfRangeException
        ' instead of giving Nothing or an empty value.
        Assert.Throws(Of IndexOutOfRangeException)(Function() clsDagDA.GetDag("99"))
        Assert.Throws(Of IndexOutOfRangeException)(Function() clsLidDA.GetLid("99999"))
        Assert.Throws(Of IndexOutOfRangeException)(Function() clsLeraarDA.GetAfbeelding("99999"))
        Assert.Throws(Of IndexOutOfRangeException)(Function() clsZaalDA.GetZaalId("Geen zaal"))
        ' "07:30" is not among the hours, which start at 08:00.
        Assert.Throws(Of IndexOutOfRangeException)(Function() clsUurDA.GetUurId("07:30"))
        Assert.Throws(Of IndexOutOfRangeException)(Function() clsAgendaLidDa.GetAgendaLid("99999"))
    End Sub

    <Fact>
    Public Sub LegeAgenda_GeeftLeegMaxIdEnNulInschrijvingen()
        ' With every slot gone, GetMaxAgendaId sees an empty table and must give "", not "0".
        clsDatabase.GetDT("DELETE FROM tblAgenda")
        Assert.Equal("", clsAgendaDA.GetMaxAgendaId())
        Dim sSlot As String = TestDatabase.NieuwSlot("6", TestDatabase.NieuweLeraar("Leegmans"),
                                                     TestDatabase.NieuweActiviteit("2026-01-01", "2026-12-31"))
        ' A slot without bookings counts "0" in both classes.
        Assert.Equal("0", clsAgendaLidDa.GetAantalInschrijvingen(sSlot))
        Assert.Equal("0", clsAgendaDA.GetAantalAgendaByAgendaId(sSlot))
    End Sub

    <Fact>
    Public Sub AgendaDag_AlleenGeboekteSlotsVanDieDagBinnenDeDatums_EenPerBoeking()
        Dim sLeraar As String = TestDatabase.NieuweLeraar("Dagmans")
        Dim sLid1 As String = TestDatabase.NieuwLid("Daglid")
        Dim sLid2 As String = TestDatabase.NieuwLid("Daglidtwee")
        ' 2026-03-02 is a Monday, day "1", within these dates; of the four slots only
        ' sTweeBoekingen qualifies, since sGeenBoeking has no booking, sAndereDag is on day 2 and
        ' sBuitenDatums's activity ended in 2025.
        Dim sActNu As String = TestDatabase.NieuweActiviteit("2026-03-02", "2026-06-30")
        Dim sTweeBoekingen As String = TestDatabase.NieuwSlot("1", sLeraar, sActNu)
        Dim sGeenBoeking As String = TestDatabase.NieuwSlot("1", sLeraar, sActNu)
        Dim sAndereDag As String = TestDatabase.NieuwSlot("2", sLeraar, sActNu)
        Dim sBuitenDatums As String = TestDatabase.NieuwSlot("1", sLeraar, TestDatabase.NieuweActiviteit("2025-01-01", "2025-06-30"))
        For Each sSlot As String In {sTweeBoekingen, sAndereDag, sBuitenDatums}
            clsAgendaLidDa.NieuwAgendaLid(sSlot, sLid1)
        Next
        clsAgendaLidDa.NieuwAgendaLid(sTweeBoekingen, sLid2)

        Dim aSlots As String() = {sTweeBoekingen, sGeenBoeking, sAndereDag, sBuitenDatums}
        ' The slot appears once per booking, twice here; Where drops any matching slots made by
        ' other tests.
        Assert.Equal({sTweeBoekingen, sTweeBoekingen},
                     clsAgendaDA.GetAgendaDag("2026-03-02", "1").Select(Function(a) a.Id).Where(Function(s) aSlots.Contains(s)))
    End Sub
End Class
