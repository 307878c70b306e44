<Collection("Programm")>
Public Class StartTests

    <Fact>
    Public Sub Start_listet_die_Kunden_und_schreibt_die_Angebotsvorschau()
        Dim form = Programm.Hauptfenster()
        Assert.Equal(3, g_dsMangelKundenReifen.Tables(0).Rows.Count)
        ' seven winter tyres are listed; the profile with "*" is left out
        Assert.Equal(6, g_dsReifenListe_Saison.Tables(0).Rows.Count)
        Assert.Equal(3, g_dsReifenListe_Ganzjahr.Tables(0).Rows.Count)
        ' the start rewrites the defect list with the sizes in the spaced form
        Assert.Contains("<Dimension>205/55 R16 91 H</Dimension>", File.ReadAllText(Programm.Datei("Quellen\Mangel_Kunden_Reifen.xml")))

        Dim intZeilen As Integer
        Oberflaeche.Ausführen(Sub() intZeilen = form.dgvKundenMain.Rows.Count)
        Assert.Equal(3, intZeilen)
        Dim strVorschau As String = File.ReadAllText(Programm.Datei("Angebote\Angebotsvorschau.html"))
        Assert.Contains("ContiWinterContact TS 850", strVorschau)
        Assert.Contains("Alpin 6", strVorschau)
        Assert.Contains("AB-HM 123", File.ReadAllText(Programm.Datei("Angebote\Kunde.html")))
    End Sub

End Class
