' Maps rows of the tblLid table to clsLid objects and back, with one shared method for each read,
' insert, update, delete and photo operation. Every method builds an SQL string, wraps its inputs
' in OleDbParameter objects and hands both to clsDatabase.GetDT, so no connection or state is kept
' between calls. OleDb fills the ? placeholders by position, not by parameter name, so each
' parameter list has to stay in the same order as its placeholders. Single-row lookups read
' Rows(0) directly, so they expect the member to exist.
Imports Project_SportclubDATA
Imports System.Data.OleDb
Public Class clsLidDA
    'methode om een lijst leden op te halen
    Public Shared Function GetLeden() As List(Of clsLid)
        Dim sSql As String
        Dim dt As DataTable
        Dim lijstLeden As List(Of clsLid)
        Dim oLid As clsLid
        Dim sVnaam As String
        Dim sNaam As String
        Dim sGebdatum As String
        Dim sTelnummer As String
        Dim sAdresId As String
        Dim sEmail As String
        Dim sActief As String
        ' Sorting by Naam in SQL gives the caller a list already in surname order; an empty table
        ' yields an empty list, not Nothing.
        sSql = "SELECT * FROM tblLid ORDER BY Naam"
        dt = clsDatabase.GetDT(sSql)
        lijstLeden = New List(Of clsLid)
        For Each dr As DataRow In dt.Rows
            ' Convert.ToString turns a NULL column into an empty string and Trim strips padding,
            ' so every field reaches clsLid as a non-null string.
            sNaam = Convert.ToString(dr.Item("Naam")).Trim
            Dim sLidId As String = Convert.ToString(dr.Item("LidId")).Trim
            'ipv dr(0) meegeven => is wat vaag
            sVnaam = Convert.ToString(dr.Item("Voornaam")).Trim
            sTelnummer = Convert.ToString(dr.Item("Telefoonnummer")).Trim
            sGebdatum = Convert.ToString(dr.Item("Geboortedatum")).Trim
            sActief = Convert.ToString(dr.Item("IsActief")).Trim
            sEmail = Convert.ToString(dr.Item("Email")).Trim
            sAdresId = Convert.ToString(dr.Item("AdresId")).Trim
            ' CBool parses the text of IsActief, e.g. "True" gives True; a NULL IsActief arrives
            ' here as an empty string, which CBool cannot convert, so the call raises an
            ' exception.
            oLid = New clsLid(sNaam, sVnaam, sGebdatum, sAdresId, sTelnummer, sEmail, CBool(sActief))
            ' The constructor takes no id, so LidId is set afterwards; WijzigLid reads this
            ' property to find the row to update.
            oLid.LidId = sLidId
            lijstLeden.Add(oLid)
        Next
        Return lijstLeden
    End Function
    'methode ophalen LidId
    Public Shared Function GetLidId(ByVal sNaam As String, ByVal sVnaam As String, ByVal sAdresId As String) As String
        Dim sSql As String
        Dim dt As DataTable
        Dim pNaam As OleDbParameter
        Dim pVnaam As OleDbParameter
        Dim pAdresId As OleDbParameter
        Dim dr As DataRow
        Dim sLidId As String
        ' A member is identified here by surname, first name and address together, which is how a
        ' caller can find the id after VoegLidToe, since that method returns nothing.
        sSql = "SELECT * FROM tblLid WHERE Naam=? AND Voornaam=? AND AdresId=?"
        pNaam = New OleDbParameter("Naam", sNaam)
        pVnaam = New OleDbParameter("Voornaam", sVnaam)
        pAdresId = New OleDbParameter("AdresId", sAdresId)
        dt = clsDatabase.GetDT(sSql, pNaam, pVnaam, pAdresId)
        ' With no match Rows(0) raises an exception; if several members share all three values,
        ' the first row returned is used.
        dr = dt.Rows(0)
        sLidId = Convert.ToString(dr.Item("LidId")).Trim
        Return sLidId

    End Function
    'methode om een lid op te halen op basis van lidId
    Public Shared Function GetLid(ByVal sId As String) As clsLid
        Dim sSql As String
        Dim dt As DataTable
        Dim oLid As clsLid
        Dim pId As OleDbParameter
        Dim dr As DataRow
        sSql = "SELECT * FROM tblLid WHERE LidID=?"
        pId = New OleDbParameter("LidId", sId)
        dt = clsDatabase.GetDT(sSql, pId)
        'Als we één enkele records zoeken gaat dit:
        dr = dt.Rows(0)
        ' Only surname and first name are filled in; every other property of the returned clsLid
        ' keeps its default value.
        oLid = New clsLid
        oLid.LidNaam = Convert.ToString(dr.Item("Naam")).Trim
        oLid.LidVnaam = Convert.ToString(dr.Item("Voornaam")).Trim
        Return oLid
    End Function
    'methode om lid toetevoegen
    Public Shared Sub VoegLidToe(ByVal oLid As clsLid, ByVal sAdresId As String)
        Dim sSql As String
        Dim dt As DataTable
        Dim pNaam As OleDbParameter
        Dim pVnaam As OleDbParameter
        Dim pGebdatum As OleDbParameter
        Dim pTelnummer As OleDbParameter
        Dim pEmail As OleDbParameter
        Dim pIsActief As OleDbParameter
        Dim pAdresId As OleDbParameter
        ' Foto is not part of the insert; a photo is stored separately through StelAfbeeldingIn
        ' using the member's id.
        sSql = "INSERT INTO tblLid(Naam,Voornaam,Geboortedatum,AdresId,Telefoonnummer,Email,Isactief) Values (?,?,?,?,?,?,?)"
        pNaam = New OleDbParameter("Naam", oLid.LidNaam)
        pVnaam = New OleDbParameter("Voornaam", oLid.LidVnaam)
        pGebdatum = New OleDbParameter("Geboortedatum", oLid.LidGebDatum)
        ' The address id comes from the argument rather than from oLid, unlike WijzigLid, which
        ' takes it from oLid.LidAdresId.
        pAdresId = New OleDbParameter("AdresId", sAdresId)
        pTelnummer = New OleDbParameter("Telefoonnummer", oLid.LidTelNr)
        pEmail = New OleDbParameter("Email", oLid.LidEmail)
        pIsActief = New OleDbParameter("IsActief", oLid.LidIsActief)
        dt = clsDatabase.GetDT(sSql, pNaam, pVnaam, pGebdatum, pAdresId, pTelnummer, pEmail, pIsActief)
    End Sub
    'methode wijzigen lid
    Public Shared Sub WijzigLid(ByVal oLid As clsLid)
        Dim sSql As String
        Dim dt As DataTable
        Dim pNaam As OleDbParameter
        Dim pVnaam As OleDbParameter
        Dim pGebdatum As OleDbParameter
        Dim pTelnummer As OleDbParameter
        Dim pIsActief As OleDbParameter
        Dim pId As OleDbParameter
        Dim pEmail As OleDbParameter
        Dim pAdresId As OleDbParameter
        ' Every column except Foto is overwritten from oLid, so the stored photo is kept through
        ' an edit.
        sSql = "UPDATE tblLid SET Naam=?,Voornaam=?,Geboortedatum=?,AdresId=?,Telefoonnummer=?,Email=?,Isactief=? WHERE tblLid.LidId =?"
        pNaam = New OleDbParameter("Naam", oLid.LidNaam)
        pVnaam = New OleDbParameter("Voornaam", oLid.LidVnaam)
        pGebdatum = New OleDbParameter("Geboortedatum", oLid.LidGebDatum)
        pAdresId = New OleDbParameter("AdresId", oLid.LidAdresId)
        pTelnummer = New OleDbParameter("Telefoonnummer", oLid.LidTelNr)
        pEmail = New OleDbParameter("Email", oLid.LidEmail)
        pIsActief = New OleDbParameter("IsActief", oLid.LidIsActief)
        ' pId is passed last because it fills the final ? in the WHERE clause.
        pId = New OleDbParameter("LidId", oLid.LidId)
        dt = clsDatabase.GetDT(sSql, pNaam, pVnaam, pGebdatum, pAdresId, pTelnummer, pEmail, pIsActief, pId)
    End Sub
    'verwijderen lid
    Public Shared Sub VerwijderLid(ByVal sId As String)
        Dim sSql As String
        Dim dt As DataTable
        Dim pId As OleDbParameter
        ' A LidId with no matching row leaves the table unchanged.
        sSql = "DELETE * FROM tblLid WHERE tblLid.LidId =?"
        pId = New OleDbParameter("LidId", sId)
        dt = clsDatabase.GetDT(sSql, pId)
    End Sub
    'methodes om foto op te halen van lid
    Public Shared Function GetAfbeelding(ByVal sId As String) As Byte()
        Dim sSql As String
        Dim dt As DataTable
        Dim pId As OleDbParameter
        Dim dr As DataRow
        sSql = "SELECT * FROM tblLid WHERE LidId=?"
        pId = New OleDbParameter("LidId", sId)
        dt = clsDatabase.GetDT(sSql, pId)
        ' Rows(0) sits outside the Try, so an unknown LidId still raises an exception; only the
        ' cast below is guarded.
        dr = dt.Rows(0)
        ' When Foto is NULL the cell holds DBNull, the DirectCast to Byte() fails, and the Catch
        ' lets the method fall through to return Nothing, which callers can read as no photo.
        Try
            'Return the BLOB
            Return DirectCast(dr.Item("Foto"), Byte())
        Catch ex As Exception
            'If any error occurs, return Nothing
        End Try
        Return Nothing
    End Function
    'Verwijderen Foto van record
    Public Shared Sub VerwijderAfbeelding(ByVal sId As String)
        Dim sSql As String
        Dim dt As DataTable
        Dim pId As OleDbParameter
        'Query die de Foto waarde leeg maakt
        sSql = "UPDATE tblLid SET Foto=NULL WHERE LidId=?"
        ' After this update GetAfbeelding returns Nothing for this member.
        pId = New OleDbParameter("LidId", sId)
        dt = clsDatabase.GetDT(sSql, pId)
    End Sub
    'Stellen foto in
    Public Shared Sub StelAfbeeldingIn(ByVal sId As String, ByVal bytBLOBData As Byte())
        Dim sSql As String
        Dim dt As DataTable
        Dim pBytes As OleDbParameter
        Dim pId As OleDbParameter
        'UPDATE SQL string with Foto parameter
        sSql = "UPDATE tblLid SET Foto=@BLOBData WHERE LidId=@LidId"
        'BLOBData parameter - Value: bytBLOBData
        pBytes = New OleDbParameter("@BLOBData", bytBLOBData)
        pId = New OleDbParameter("@LidId", sId)
        ' The @ names are only labels to OleDb, which binds by position, so pBytes must be passed
        ' before pId to fill Foto first and LidId second.
        dt = clsDatabase.GetDT(sSql, pBytes, pId)
    End Sub

End Class
