Imports System.IO
Imports Project_SportclubDA

' Adds a hall and a sport category through the DA classes and prints what the database gives back.
Module Program
    Sub Main()
        ' A new database is made from Sportclub.sql when Sportclub.mdb doesn't exist yet.
        If Not File.Exists("Sportclub.mdb") Then
            clsDatabase.GetDT(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "Sportclub.sql")))
        End If
        clsZaalDA.VoegZaalToe("Sporthal Noord")
        clsSportcategorieDA.VoegCategorieToe("Badminton")
        Console.WriteLine("Zalen: " & String.Join(", ", clsZaalDA.GetAlleZalen()))
        Console.WriteLine("Sportcategorieën: " & String.Join(", ", clsSportcategorieDA.GetSportcategorie()))
        Console.WriteLine("Dagen: " & String.Join(", ", clsDagDA.GetDagen()))
        Console.WriteLine("Uren: " & String.Join(", ", clsUurDA.GetUren()))
    End Sub
End Module
