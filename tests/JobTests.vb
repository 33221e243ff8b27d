Imports System.Data.OleDb
Imports Project_SportclubDA
Imports Project_SportclubDATA
Imports Xunit

''' <summary>
''' One test for each job that the library offers, through the DA classes as a caller uses them.
''' </summary>
<Collection("Database")>
Public Class JobTests

    ''' <summary>
    ''' All tests in the collection share one database, so each test looks rows up by the id it just
    ''' made and checks lists with Contains or Find, never by their total size.
    ''' </summary>
    <Fact>
    Public Sub Leden_LijstToevoegenZoekenWijzigenVerwijderen()
        ' The address id goes in twice, inside the record and as VoegLidToe's second argument;
        ' both are "7" here, and "7" is what the assertion below reads back.
        clsLidDA.VoegLidToe(New clsLid("Zegers", "Bart", "1990-05-01", "7", "0470 11 22 33", "bart@club.be", True), "7")
        clsLidDA.VoegLidToe(New clsLid("Adams", "Eva", "1985-02-03", "7", "0470 44 55 66", "eva@club.be", False), "7")
        ' The id is found again by surname, first name and address id, so all three must match
        ' what was just added.
        Dim sId As String = clsLidDA.GetLidId("Zegers", "Bart", "7")
        Dim lNamen As List(Of String) = clsLidDA.GetLeden().Select(Function(l) l.LidNaam).ToList()
        ' Zegers is added first, yet Adams must come earlier in the list, so the test requires an
        ' order other than insertion; these two surnames sort that way.
        Assert.True(lNamen.IndexOf("Adams") < lNamen.IndexOf("Zegers"))
        Dim oLid As clsLid = clsLidDA.GetLeden().Find(Function(l) l.LidId = sId)
        ' Dates and phone numbers come back as the same strings that went in: "1990-05-01" stays
        ' "1990-05-01".
        Assert.Equal({"Bart", "1990-05-01", "7", "0470 11 22 33", "bart@club.be"},
                     {oLid.LidVnaam, oLid.LidGebDatum, oLid.LidAdresId, oLid.LidTelNr, oLid.LidEmail})
        Assert.True(oLid.LidIsActief)
        Assert.Equal("Bart", clsLidDA.GetLid(sId).LidVnaam)

        ' The record taken from the list is changed and handed whole to WijzigLid; the two changed
        ' fields are then read back through two different methods, GetLid and GetLeden.
        oLid.LidNaam = "Zegers-Peeters"
        oLid.LidIsActief = False
        clsLidDA.WijzigLid(oLid)
        Assert.Equal("Zegers-Peeters", clsLidDA.GetLid(sId).LidNaam)
        Assert.False(clsLidDA.GetLeden().Find(Function(l) l.LidId = sId).LidIsActief)

        clsLidDA.VerwijderLid(sId)
        Assert.DoesNotContain(clsLidDA.GetLeden(), Function(l) l.LidId = sId)
    End Sub

    <Fact>
    Public Sub LidFoto_InstellenTeruglezenVerwijderen()
        Dim sId As String = TestDatabase.NieuwLid("Fotolid")
        ' The whole array is compared, so GetAfbeelding must give back exactly the bytes that
        ' StelAfbeeldingIn stored.
        Dim aFoto As Byte() = {137, 80, 0, 255, 10}
        ' A member without a picture gives Nothing rather than an empty array, and
        ' VerwijderAfbeelding must bring the member back to that state.
        Assert.Null(clsLidDA.GetAfbeelding(sId))
        clsLidDA.StelAfbeeldingIn(sId, aFoto)
        Assert.Equal(aFoto, clsLidDA.GetAfbeelding(sId))
        clsLidDA.VerwijderAfbeelding(sId)
        Assert.Null(clsLidDA.GetAfbeelding(sId))
    End Sub

    <Fact>
    Public Sub Leraars_LijstToevoegenZoekenWijzigenVerwijderen()
        ' Same steps as the member test, on clsLeraarDA with address id "3"; Baert, added second,
        ' must still be listed before Wouters.
        clsLeraarDA.VoegLeraarToe(New clsLeraar("Wouters", "Lien", "1975-03-04", "3", "09 123 45 67", "lien@club.be", True), "3")
        clsLeraarDA.VoegLeraarToe(New clsLeraar("Baert", "Koen", "1970-08-09", "3", "09 765 43 21", "koen@club.be", True), "3")
        Dim sId As String = clsLeraarDA.GetLeraarId("Wouters", "Lien", "3")
        Dim lNamen As List(Of String) = clsLeraarDA.GetLeraars().Select(Function(l) l.LeraarNaam).ToList()
        Assert.True(lNamen.IndexOf("Baert") < lNamen.IndexOf("Wouters"))
        Dim oLeraar As clsLeraar = clsLeraarDA.GetLeraars().Find(Function(l) l.LeraarId = sId)
        Assert.Equal({"Lien", "1975-03-04", "3", "09 123 45 67", "lien@club.be"},
                     {oLeraar.LeraarVnaam, oLeraar.LeraarGebDatum, oLeraar.LeraarAdresId, oLeraar.LeraarTelNr, oLeraar.LeraarEmail})
        Assert.True(oLeraar.LeraarIsActief)
        Assert.Equal("Lien", clsLeraarDA.GetLeraar(sId).LeraarVnaam)

        oLeraar.LeraarNaam = "Wouters-Claes"
        oLeraar.LeraarIsActief = False
        clsLeraarDA.WijzigLeraar(oLeraar)
        Assert.Equal("Wouters-Claes", clsLeraarDA.GetLeraar(sId).LeraarNaam)
        Assert.False(clsLeraarDA.GetLeraars().Find(Function(l) l.LeraarId = sId).LeraarIsActief)

        clsLeraarDA.VerwijderLeraar(sId)
        Assert.DoesNotContain(clsLeraarDA.GetLeraars(), Function(l) l.LeraarId = sId)
    End Sub

    <Fact>
    Public Sub LeraarFoto_InstellenTeruglezenVerwijderen()
        Dim sId As String = TestDatabase.NieuweLeraar("Fotoleraar")
        Dim aFoto As Byte() = {255, 216, 0, 1, 2}
        Assert.Null(clsLeraarDA.GetAfbeelding(sId))
        clsLeraarDA.StelAfbeeldingIn(sId, aFoto)
        Assert.Equal(aFoto, clsLeraarDA.GetAfbeelding(sId))
        clsLeraarDA.VerwijderAfbeelding(sId)
        Assert.Null(clsLeraarDA.GetAfbeelding(sId))
    End Sub

    <Fact>
    Public Sub Sportcategorieen_LijstToevoegenZoekenHernoemenVerwijderen()
        clsSportcategorieDA.VoegCategorieToe("Tennis")
        clsSportcategorieDA.VoegCategorieToe("Judo")
        ' The id is looked up once by name and keeps pointing at the same row after the rename, so
        ' the same sId gives "Padel" afterwards.
        Dim sId As String = clsSportcategorieDA.GetCategorieId("Tennis")
        Assert.Contains(clsSportcategorieDA.GetSportcategorie(), Function(c) c.SportCatId = sId AndAlso c.SportCategorie = "Tennis")
        Assert.Contains(clsSportcategorieDA.GetSportcategorie(), Function(c) c.SportCategorie = "Judo")
        Assert.Equal("Tennis", clsSportcategorieDA.GetCategorie(sId))
        ' The new name comes first and the id second, in the same order as WijzigZaal below.
        clsSportcategorieDA.WijzigCategorie("Padel", sId)
        Assert.Equal("Padel", clsSportcategorieDA.GetCategorie(sId))
        clsSportcategorieDA.VerwijderCategorie(sId)
        Assert.DoesNotContain(clsSportcategorieDA.GetSportcategorie(), Function(c) c.SportCatId = sId)
    End Sub

    <Fact>
    Public Sub Zalen_LijstToevoegenZoekenHernoemenVerwijderen()
        clsZaalDA.VoegZaalToe("Zaal Oost")
        clsZaalDA.VoegZaalToe("Zaal West")
        Dim sId As String = clsZaalDA.GetZaalId("Zaal Oost")
        Assert.Contains(clsZaalDA.GetAlleZalen(), Function(z) z.ZaalId = sId AndAlso z.Zaal = "Zaal Oost")
        Assert.Contains(clsZaalDA.GetAlleZalen(), Function(z) z.Zaal = "Zaal West")
        Assert.Equal("Zaal Oost", clsZaalDA.GetZaal(sId))
        clsZaalDA.WijzigZaal("Zaal Zuid", sId)
        Assert.Equal("Zaal Zuid", clsZaalDA.GetZaal(sId))
        clsZaalDA.VerwijderZaal(sId)
        Assert.DoesNotContain(clsZaalDA.GetAlleZalen(), Function(z) z.ZaalId = sId)
    End Sub

    <Fact>
    Public Sub Gemeenten_LijstEenOpIdIdOpNaam()
        For Each aGemeente As String() In {({"9000", "Gent"}), ({"8000", "Brugge"})}
            ' The rows go straight through clsDatabase; the three ? markers are bound by position,
            ' so the parameters must follow the column list Postcode, Gemeente, Land.
            clsDatabase.GetDT("INSERT INTO tblGemeente(Postcode,Gemeente,Land) Values (?,?,?)",
                              New OleDbParameter("Postcode", aGemeente(0)), New OleDbParameter("Gemeente", aGemeente(1)),
                              New OleDbParameter("Land", "België"))
        Next
        Dim sId As String = clsGemeenteDA.GetGemeenteId("Gent")
        Dim oGemeente As clsGemeente = clsGemeenteDA.GetGemeente(sId)
        ' CStr lets the record's fields compare with a string array whatever type the record holds
        ' them in.
        Assert.Equal({"Gent", "9000", "België"}, {CStr(oGemeente.Gemeente), CStr(oGemeente.Postcode), CStr(oGemeente.Land)})
        Assert.Contains(clsGemeenteDA.GetAllGemeenten(), Function(g) g.GemeenteId = sId AndAlso CStr(g.Gemeente) = "Gent")
        Assert.Contains(clsGemeenteDA.GetAllGemeenten(), Function(g) CStr(g.Postcode) = "8000" AndAlso CStr(g.Gemeente) = "Brugge")
    End Sub

    <Fact>
    Public Sub Dagen_LijstNaamOpIdIdOpNaam()
        ' The days are in the database from the start, listed Maandag to Zondag; id "3" gives
        ' Woensdag and Zondag has id "7".
        Assert.Equal({"Maandag", "Dinsdag", "Woensdag", "Donderdag", "Vrijdag", "Zaterdag", "Zondag"},
                     clsDagDA.GetDagen().Select(Function(d) d.Dag))
        Assert.Equal("Woensdag", clsDagDA.GetDag("3"))
        Assert.Equal("7", clsDagDA.GetDagId("Zondag"))
    End Sub

    <Fact>
    Public Sub Uren_LijstEenOpIdIdOpUur()
        Dim lUren As List(Of clsUur) = clsUurDA.GetUren()
        ' The hours are in the database from the start, from 08:00 up to 22:00.
        Assert.Equal({"08:00", "09:00"}, lUren.Take(2).Select(Function(u) u.Uur))
        Assert.Equal("22:00", lUren.Last().Uur)
        ' GetUur gives the hour as "09h00" while the list's Uur holds "09:00"; GetUurId is given
        ' the colon form.
        Assert.Equal("09h00", clsUurDA.GetUur(lUren(1).UurId))
        Assert.Equal(CStr(lUren(1).UurId), clsUurDA.GetUurId("09:00"))
    End Sub

    <Fact>
    Public Sub Agenda_SlotsToevoegenZoekenVerwijderen()
        Dim sLeraar As String = TestDatabase.NieuweLeraar("Slotmans")
        Dim sAct As String = TestDatabase.NieuweActiviteit("2026-01-01", "2026-12-31")
        Dim sSlot1 As String = TestDatabase.NieuwSlot("1", sLeraar, sAct)
        Dim sSlot2 As String = TestDatabase.NieuwSlot("2", sLeraar, sAct)
        ' NieuwSlot takes the new slot's id from GetMaxAgendaId, which only works if each insert
        ' gets a higher id, as checked here.
        Assert.True(CInt(sSlot2) > CInt(sSlot1))
        ' ToString joins slot id, hour id, activity id and day id with spaces; NieuwSlot always
        ' uses hour "1", so a slot 12 of activity 4 on day 1 reads "12 1 4 1". The teacher isn't
        ' in that string, so LeraarId is checked apart.
        Assert.Contains(clsAgendaDA.GetAlleAgendaItems(), Function(a) a.ToString() = sSlot1 & " 1 " & sAct & " 1" AndAlso a.LeraarId = sLeraar)
        ' The activity is new, so exactly these two slots belong to it, in id order.
        Assert.Equal({sSlot1, sSlot2}, clsAgendaDA.GetAgendaId(sAct).Select(Function(a) a.Id))
        Assert.Equal({sSlot1 & " 1 " & sAct & " 1", sSlot2 & " 1 " & sAct & " 2"},
                     clsAgendaDA.GetAgendaLeraarId(sLeraar).Select(Function(a) a.ToString()))

        clsAgendaDA.VerwijderAgendaById(sSlot1)
        Assert.Equal({sSlot2}, clsAgendaDA.GetAgendaId(sAct).Select(Function(a) a.Id))
        ' Removing the activity must also remove its remaining slot, sSlot2.
        clsAgendaDA.VerwijderActiviteit(sAct)
        Assert.Empty(clsAgendaDA.GetAgendaId(sAct))

        ' This slot belongs to a fresh activity, so only removal by teacher can clear it.
        TestDatabase.NieuwSlot("3", sLeraar, TestDatabase.NieuweActiviteit("2026-01-01", "2026-12-31"))
        clsAgendaDA.VerwijderAgenda(sLeraar)
        Assert.Empty(clsAgendaDA.GetAgendaLeraarId(sLeraar))
    End Sub

    <Fact>
    Public Sub GeboekteAgenda_PerDagLidEnLeraar()
        Dim sLeraar As String = TestDatabase.NieuweLeraar("Boekmans")
        Dim sLid As String = TestDatabase.NieuwLid("Boekers")
        Dim sAct As String = TestDatabase.NieuweActiviteit("2026-09-01", "2027-06-30")
        Dim sSlot As String = TestDatabase.NieuwSlot("4", sLeraar, sAct)
        clsAgendaLidDa.NieuwAgendaLid(sSlot, sLid)

        ' 2026-12-17 is a Thursday within the activity's dates, 2026-09-01 to 2027-06-30, and day
        ' "4" is Donderdag in the day list; slots from other tests may also match, so only sSlot
        ' is picked out.
        Dim oAgenda As clsAgenda = Assert.Single(clsAgendaDA.GetAgendaDag("2026-12-17", "4"), Function(a) a.Id = sSlot)
        Assert.Equal({sSlot & " 1 " & sAct & " 4", sLeraar}, {oAgenda.ToString(), oAgenda.LeraarId})
        ' The new member and the new teacher have one booking each, so Single needs no filter
        ' here.
        oAgenda = Assert.Single(clsAgendaDA.GetAgendaLid(sLid))
        Assert.Equal({sSlot & " 1 " & sAct & " 4", sLeraar}, {oAgenda.ToString(), oAgenda.LeraarId})
        oAgenda = Assert.Single(clsAgendaDA.GetAgendaLeraar(sLeraar))
        Assert.Equal({sSlot & " 1 " & sAct & " 4", sLeraar}, {oAgenda.ToString(), oAgenda.LeraarId})
        oAgenda = Assert.Single(clsAgendaLidDa.GetAgendaItemsByLidId(sLid))
        ' This record carries the hour id "1" that NieuwSlot uses and the day id "4" the slot was
        ' made with.
        Assert.Equal({"1", sAct, "4", sLeraar}, {oAgenda.Uur, oAgenda.ActiviteitId, oAgenda.Dag, oAgenda.LeraarId})
    End Sub

    <Fact>
    Public Sub Inschrijvingen_BoekenTellenAnnuleren()
        Dim sSlot As String = TestDatabase.NieuwSlot("5", TestDatabase.NieuweLeraar("Inschrijvers"),
                                                     TestDatabase.NieuweActiviteit("2026-01-01", "2026-12-31"))
        Dim sLid1 As String = TestDatabase.NieuwLid("Eerstelid")
        Dim sLid2 As String = TestDatabase.NieuwLid("Tweedelid")
        clsAgendaLidDa.NieuwAgendaLid(sSlot, sLid1)
        clsAgendaLidDa.NieuwAgendaLid(sSlot, sLid2)
        ' Both counts come back as strings, from two different DA classes.
        Assert.Equal("2", clsAgendaLidDa.GetAantalInschrijvingen(sSlot))
        Assert.Equal("2", clsAgendaDA.GetAantalAgendaByAgendaId(sSlot))
        Dim lBoekingen As List(Of clsAgendaLid) = clsAgendaLidDa.GetAlleItems().FindAll(Function(b) b.AgendaId = sSlot)
        ' The assertion needs the bookings in the order they were made, and none of them paid yet.
        Assert.Equal({sLid1, sLid2}, lBoekingen.Select(Function(b) b.LidId))
        Assert.All(lBoekingen, Sub(b) Assert.False(b.IsBetaald))

        Dim oBoeking As clsAgendaLid = clsAgendaLidDa.GetAgendaLid(lBoekingen(1).AgendaLidId)
        Assert.Equal({sLid2, lBoekingen(1).AgendaLidId}, {oBoeking.LidId, oBoeking.AgendaLidId})
        ' The booking id leads back to the slot it belongs to.
        Assert.Equal(sSlot, clsAgendaDA.GetAgendaIdByAgendaLidId(oBoeking.AgendaLidId))

        clsAgendaLidDa.VerwijderAgendaLid(oBoeking.AgendaLidId)
        Assert.Equal("1", clsAgendaLidDa.GetAantalInschrijvingen(sSlot))
        ' The same member may book one slot twice; VerwijderLidAgenda must then remove both of
        ' those bookings, leaving only sLid1.
        clsAgendaLidDa.NieuwAgendaLid(sSlot, sLid2)
        clsAgendaLidDa.NieuwAgendaLid(sSlot, sLid2)
        clsAgendaLidDa.VerwijderLidAgenda(sLid2)
        Assert.Equal({sLid1}, clsAgendaLidDa.GetAlleItems().FindAll(Function(b) b.AgendaId = sSlot).Select(Function(b) b.LidId))
        clsAgendaLidDa.NieuwAgendaLid(sSlot, sLid2)
        ' This clears every booking of the slot, here sLid1's and sLid2's new one, so the count
        ' falls to "0".
        clsAgendaLidDa.VerwijderAgendaItem(sSlot)
        Assert.Equal("0", clsAgendaDA.GetAantalAgendaByAgendaId(sSlot))
    End Sub

    <Fact>
    Public Sub Records_TonenZichInLijstenMetHunNaam()
        Dim oGemeente As New clsGemeente With {.Gemeente = "Gent"}
        ' The constructor takes day, teacher, hour and activity in the order NieuwSlot passes
        ' them, so Id "3" with day "1", teacher "5", hour "2" and activity "7" reads "3 2 7 1".
        Dim oAgenda As New clsAgenda("1", "5", "2", "7") With {.Id = "3"}
        ' Members and teachers show by surname; halls, categories and activities by their first
        ' constructor argument; days and hours by their name.
        Assert.Equal({"Peeters", "Claes", "Zaal Noord", "Judo", "Gent", "Maandag", "08:00", "Yoga", "3 2 7 1"},
                     {New clsLid("Peeters", "Jan", "2001-01-01", "1", "", "", True).ToString(),
                      New clsLeraar("Claes", "Ann", "1980-01-01", "1", "", "", True).ToString(),
                      New clsZaal("Zaal Noord").ToString(), New clsSportcategorie("Judo").ToString(), oGemeente.ToString(),
                      clsDagDA.GetDagen()(0).ToString(), clsUurDA.GetUren()(0).ToString(),
                      New clsActiviteit("Yoga", "12", "2026-01-01", "2026-06-30").ToString(), oAgenda.ToString()})
    End Sub
End Class
