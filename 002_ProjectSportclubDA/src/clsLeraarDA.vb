' Handles reading and writing teacher rows in tblLeraar: listing, lookups by id or by name, first
' name and address id, insert, update, delete, and storing, reading or clearing the Foto image
' column. Every statement, including INSERT, UPDATE and DELETE, is sent through clsDatabase.GetDT
' with an OleDb parameter array. OleDb binds parameters by position, so each array must list its
' values in the same order as the placeholders in the SQL text. VoegLeraarToe does not return the
' new id; GetLeraarId can find it from name, first name and address id.
Imports Project_SportclubDATA
Imports System.Data.OleDb
Public Class clsLeraarDA

    ' Leest alle leerkrachten, gesorteerd op naam
    Public Shared Function GetLeraars() As List(Of clsLeraar)
        Dim leraarLijst As List(Of clsLeraar)
        Dim sqlstring As String
        Dim dt As DataTable
        Dim row As DataRow
        Dim oLeraar As clsLeraar
        Dim sAdId As String
        Dim sNaam As String
        Dim sVnaam As String
        Dim sGebDatum As String
        Dim sTelNr As String
        Dim sEmail As String
        Dim sIsActief As String
        Dim sLId As String

        ' Sorted only on Naam, so teachers who share a surname come back in database order.
        sqlstring = "SELECT * FROM tblLeraar ORDER BY Naam"
        dt = clsDatabase.GetDT(sqlstring)

        leraarLijst = New List(Of clsLeraar)
        For Each row In dt.Rows
            sNaam = (Convert.ToString(row("Naam"))).Trim
            sLId = (Convert.ToString(row("LeraarId"))).Trim
            sVnaam = (Convert.ToString(row("Voornaam"))).Trim
            sTelNr = (Convert.ToString(row("Telefoonnummer"))).Trim
            sGebDatum = (Convert.ToString(row("Geboortedatum"))).Trim
            ' A NULL column becomes an empty string here, which CBool below cannot parse and
            ' throws on; the text "True" or "False" from a Boolean column is accepted.
            sIsActief = (Convert.ToString(row("IsActief"))).Trim
            sEmail = (Convert.ToString(row("Email"))).Trim
            sAdId = (Convert.ToString(row("AdresId"))).Trim

            ' The constructor takes no id, so LeraarId is set separately after construction.
            oLeraar = New clsLeraar(sNaam, sVnaam, sGebDatum, sAdId, sTelNr, sEmail, CBool(sIsActief))
            oLeraar.LeraarId = sLId
            leraarLijst.Add(oLeraar)
        Next
        Return leraarLijst
    End Function

    'Geeft de leerkracht id terug van een leerkracht aan de hand van zijn naam,voornaam,adres
    Public Shared Function GetLeraarId(ByVal sNaam As String, ByVal sVnaam As String, ByVal sAdresId As String) As String
        Dim sLId As String
        Dim sqlSelect As String
        Dim nPar As OleDbParameter
        Dim vPar As OleDbParameter
        Dim aPar As OleDbParameter
        Dim dt As DataTable
        Dim row As DataRow

        'sql select opmaken leraarid
        sqlSelect = "SELECT * FROM tblLeraar WHERE Naam=? AND Voornaam=? AND AdresId=?"

        'parameters aanmaken
        nPar = New OleDbParameter("Naam", sNaam)
        vPar = New OleDbParameter("Voornaam", sVnaam)
        aPar = New OleDbParameter("AdresId", sAdresId)

        'uitvoeren select statement
        dt = clsDatabase.GetDT(sqlSelect, New OleDbParameter() {nPar, vPar, aPar})
        ' The first matching row is used; if nothing matches, Rows(0) throws.
        row = dt.Rows(0)
        sLId = (Convert.ToString(row("LeraarId"))).Trim
        Return sLId
    End Function

    'Geeft een leraar terug aan de hand van een meegegeven id
    Public Shared Function GetLeraar(ByVal sId As String) As clsLeraar
        Dim oLeraar As clsLeraar
        Dim sqlSelect As String
        Dim dt As DataTable
        Dim row As DataRow
        Dim Id As OleDbParameter

        ' select statement samenstellen
        sqlSelect = "SELECT * FROM tblLeraar WHERE LeraarID=?"

        'parameters aanmaken
        Id = New OleDbParameter("LeraarId", sId)
        'uitvoeren select statement
        dt = clsDatabase.GetDT(sqlSelect, New OleDbParameter() {Id})

        'Leraar object samenstellen
        row = dt.Rows(0)
        ' Only Naam and Voornaam are filled in; the other teacher properties are not read from the
        ' row here.
        oLeraar = New clsLeraar
        oLeraar.LeraarNaam = (Convert.ToString(row("Naam"))).Trim
        oLeraar.LeraarVnaam = (Convert.ToString(row("Voornaam"))).Trim

        Return oLeraar
    End Function

    'Gegeven een leraar object en adresId voeg de leraar toe aan de database
    Public Shared Sub VoegLeraarToe(ByVal oLeraar As clsLeraar, ByVal sAdresId As String)
        Dim sqlString As String
        Dim dt As DataTable
        Dim vPar As OleDbParameter
        Dim nPar As OleDbParameter
        Dim gPar As OleDbParameter
        Dim aPar As OleDbParameter
        Dim tPar As OleDbParameter
        Dim ePar As OleDbParameter
        Dim iPar As OleDbParameter

        ' No LeraarId is supplied and none is read back after the insert.
        sqlString = "INSERT INTO tblLeraar(Naam,Voornaam,Geboortedatum,AdresId,Telefoonnummer,Email,Isactief) Values (?,?,?,?,?,?,?)"

        'parameters aanmaken
        nPar = New OleDbParameter("Naam", oLeraar.LeraarNaam)
        vPar = New OleDbParameter("Voornaam", oLeraar.LeraarVnaam)
        gPar = New OleDbParameter("Geboortedatum", oLeraar.LeraarGebDatum)
        ' The address id comes from the argument, not from oLeraar.LeraarAdresId as in
        ' WijzigLeraar.
        aPar = New OleDbParameter("AdresId", sAdresId)
        tPar = New OleDbParameter("Telefoonnummer", oLeraar.LeraarTelNr)
        ePar = New OleDbParameter("Email", oLeraar.LeraarEmail)
        iPar = New OleDbParameter("IsActief", oLeraar.LeraarIsActief)

        'uitvoeren statement
        dt = clsDatabase.GetDT(sqlString, New OleDbParameter() {nPar, vPar, gPar, aPar, tPar, ePar, iPar})
    End Sub

    'Pas de gegevens (door gebruikerinput) aan van de leerkracht 
    Public Shared Sub WijzigLeraar(ByVal oLeraar As clsLeraar)
        Dim sqlString As String
        Dim dt As DataTable
        Dim vPar As OleDbParameter
        Dim nPar As OleDbParameter
        Dim gPar As OleDbParameter
        Dim aPar As OleDbParameter
        Dim tPar As OleDbParameter
        Dim ePar As OleDbParameter
        Dim iPar As OleDbParameter
        Dim lPar As OleDbParameter

        ' The id in the WHERE clause is the eighth placeholder, so lPar must stay last in the
        ' parameter array below.
        sqlString = "UPDATE tblLeraar SET Naam=?,Voornaam=?,Geboortedatum=?,AdresId=?,Telefoonnummer=?,Email=?,Isactief=? WHERE tblLeraar.LeraarId =?"

        'parameters aanmaken
        nPar = New OleDbParameter("Naam", oLeraar.LeraarNaam)
        vPar = New OleDbParameter("Voornaam", oLeraar.LeraarVnaam)
        gPar = New OleDbParameter("Geboortedatum", oLeraar.LeraarGebDatum)
        aPar = New OleDbParameter("AdresId", oLeraar.LeraarAdresId)
        tPar = New OleDbParameter("Telefoonnummer", oLeraar.LeraarTelNr)
        ePar = New OleDbParameter("Email", oLeraar.LeraarEmail)
        iPar = New OleDbParameter("IsActief", oLeraar.LeraarIsActief)
        lPar = New OleDbParameter("LeraarId", oLeraar.LeraarId)


        'uitvoeren statement
        dt = clsDatabase.GetDT(sqlString, New OleDbParameter() {nPar, vPar, gPar, aPar, tPar, ePar, iPar, lPar})
    End Sub

    'Verwijder een leerkracht
    Public Shared Sub VerwijderLeraar(ByVal sId As String)
        Dim sqlString As String
        Dim dt As DataTable
        Dim lPar As OleDbParameter

        ' Removes the rows with that id; an unknown id deletes nothing and raises no error here.
        sqlString = "DELETE * FROM tblLeraar WHERE tblLeraar.LeraarId =?"
        lPar = New OleDbParameter("LeraarId", sId)
        dt = clsDatabase.GetDT(sqlString, New OleDbParameter() {lPar})
    End Sub

    'Geeft de afbeelding van een leerkracht terug
    Public Shared Function GetAfbeelding(ByVal sId As String) As Byte()
        Dim bytBLOB As Byte()
        Dim sqlSelect As String
        Dim dt As DataTable
        Dim row As DataRow
        Dim leraarParam As OleDbParameter

        sqlSelect = "SELECT * FROM tblLeraar WHERE LeraarId=?"
        leraarParam = New OleDbParameter("LeraarId", sId)
        dt = clsDatabase.GetDT(sqlSelect, New OleDbParameter() {leraarParam})

        ' Rows(0) throws if no teacher has this id.
        row = dt.Rows(0)
        Try
            ' A NULL Foto is DBNull, which cannot be cast to Byte(); the exception is caught and
            ' the method returns Nothing, so callers must check for Nothing before using the
            ' bytes.
            bytBLOB = DirectCast(row.Item("Foto"), Byte())
        Catch ex As Exception

        End Try
        Return bytBLOB
    End Function

    'Verwijdert de afbeelding van een leraar
    Public Shared Sub VerwijderAfbeelding(ByVal sId As String)
        Dim sqlstring As String
        Dim dt As DataTable
        Dim leraar As OleDbParameter

        ' Sets the image to NULL, which GetAfbeelding then returns as Nothing.
        sqlstring = "UPDATE tblLeraar SET Foto=NULL WHERE LeraarId=?"
        leraar = New OleDbParameter("LeraarId", sId)
        dt = clsDatabase.GetDT(sqlstring, New OleDbParameter() {leraar})
    End Sub

    'Stelt een afbeelding in voor een leerkracht
    Public Shared Sub StelAfbeeldingIn(ByVal sId As String, ByVal bytBLOBData As Byte())
        Dim sqlstring As String
        Dim dt As DataTable
        Dim parBLOBData As OleDbParameter
        Dim lPar As OleDbParameter

        ' Named markers are used here, but OleDb still binds by position, so the blob parameter
        ' must come before the id parameter in the array.
        sqlstring = "UPDATE tblLeraar SET Foto=@BLOBData WHERE LeraarId=@LeraarId"
        parBLOBData = New OleDbParameter("@BLOBData", bytBLOBData)
        lPar = New OleDbParameter("@LeraarId", sId)
        dt = clsDatabase.GetDT(sqlstring, New OleDbParameter() {parBLOBData, lPar})
    End Sub
End Class
