''' <summary>
''' Builds three module-wide, single-column DataTables with fixed selection values: tire widths and
''' two brand lists. The tables are created empty when the module loads. Each Get procedure first
''' adds the column and then fills the rows, so each must be called once before its table is read. A
''' second call throws, because a column with the same name already exists. The Aktionsware brand
''' list repeats the general list and adds one extra leading entry.
''' </summary>
Module modGrundDaten

    ''' <summary>
    ''' Filled by GetHerstellerListe with 55 brand names in a single column.
    ''' </summary>
    Public g_dtHerstellerListe As New DataTable
    ''' <summary>
    ''' Filled by GetHerstellerListeAktionsware with the same 55 brands plus a leading "- von keinem
    ''' -" row, 56 rows in all.
    ''' </summary>
    Public g_dtHerstellerListeAktionsware As New DataTable
    ''' <summary>
    ''' Filled by GetReifenBreiteListe with 24 width values stored as text.
    ''' </summary>
    Public g_dtReifenBreiten As New DataTable

#Region "Tabelle mit allen Reifenbreiten"
    ''' <summary>
    ''' Adds the column "Reifenbreiten" and then the widths 110 and 115, followed by 125 to 335 in
    ''' steps of 10. The values are strings, but all of them have three digits, so a text sort still
    ''' gives numeric order. For example, "125" sorts before "335" just as 125 &lt; 335. A two- or
    ''' four-digit width would break this.
    ''' </summary>
    Public Sub GetReifenBreiteListe()

        ' The column is added without a type, so DataTable gives it String, which matches the
        ' string values below.
        g_dtReifenBreiten.Columns.Add("Reifenbreiten")

        ' Each Rows.Add call passes one value, which fills the table's only column. Rows keep the
        ' order in which they were added.
        g_dtReifenBreiten.Rows.Add("110")
        g_dtReifenBreiten.Rows.Add("115")
        g_dtReifenBreiten.Rows.Add("125")
        g_dtReifenBreiten.Rows.Add("135")
        g_dtReifenBreiten.Rows.Add("145")
        g_dtReifenBreiten.Rows.Add("155")
        g_dtReifenBreiten.Rows.Add("165")
        g_dtReifenBreiten.Rows.Add("175")
        g_dtReifenBreiten.Rows.Add("185")
        g_dtReifenBreiten.Rows.Add("195")
        g_dtReifenBreiten.Rows.Add("205")
        g_dtReifenBreiten.Rows.Add("215")
        g_dtReifenBreiten.Rows.Add("225")
        g_dtReifenBreiten.Rows.Add("235")
        g_dtReifenBreiten.Rows.Add("245")
        g_dtReifenBreiten.Rows.Add("255")
        g_dtReifenBreiten.Rows.Add("265")
        g_dtReifenBreiten.Rows.Add("275")
        g_dtReifenBreiten.Rows.Add("285")
        g_dtReifenBreiten.Rows.Add("295")
        g_dtReifenBreiten.Rows.Add("305")
        g_dtReifenBreiten.Rows.Add("315")
        g_dtReifenBreiten.Rows.Add("325")
        ' 335 is the last and largest width. Larger sizes have to be added here, in ascending
        ' order.
        g_dtReifenBreiten.Rows.Add("335")


    End Sub


#End Region


#Region "Tabelle mit Herstellerliste"
    ''' <summary>
    ''' Adds the column "Liste aller Hersteller" and the brands in alphabetical order as written.
    ''' The table keeps insertion order, so a new brand must be placed by hand to keep that order.
    ''' Spelling and capitalisation are stored exactly as written, for example "COOPER" next to
    ''' "Continental".
    ''' </summary>
    Public Sub GetHerstellerListe()

        g_dtHerstellerListe.Columns.Add("Liste aller Hersteller")

        ' The spelling here is the exact text that ends up in the table, so renaming a brand
        ' changes the stored value.
        g_dtHerstellerListe.Rows.Add("Achilles")
        g_dtHerstellerListe.Rows.Add("Antares")
        g_dtHerstellerListe.Rows.Add("A-Plus")
        g_dtHerstellerListe.Rows.Add("Austone")
        g_dtHerstellerListe.Rows.Add("Avon")
        g_dtHerstellerListe.Rows.Add("Barum")
        g_dtHerstellerListe.Rows.Add("BF-Goodrich")
        g_dtHerstellerListe.Rows.Add("Bridgestone")
        g_dtHerstellerListe.Rows.Add("Continental")
        g_dtHerstellerListe.Rows.Add("COOPER")
        g_dtHerstellerListe.Rows.Add("CST")
        g_dtHerstellerListe.Rows.Add("Debica")
        g_dtHerstellerListe.Rows.Add("Dunlop")
        g_dtHerstellerListe.Rows.Add("Falken")
        g_dtHerstellerListe.Rows.Add("Firestone")
        g_dtHerstellerListe.Rows.Add("Fortuna")
        g_dtHerstellerListe.Rows.Add("Fulda")
        g_dtHerstellerListe.Rows.Add("GITI")
        g_dtHerstellerListe.Rows.Add("Goodride")
        g_dtHerstellerListe.Rows.Add("Goodyear")
        g_dtHerstellerListe.Rows.Add("GT-Radial")
        g_dtHerstellerListe.Rows.Add("Hankook")
        g_dtHerstellerListe.Rows.Add("Imperial")
        g_dtHerstellerListe.Rows.Add("Kleber")
        g_dtHerstellerListe.Rows.Add("Kumho")
        g_dtHerstellerListe.Rows.Add("Linglong")
        g_dtHerstellerListe.Rows.Add("MATADOR")
        g_dtHerstellerListe.Rows.Add("Maxxis")
        g_dtHerstellerListe.Rows.Add("Mazzini")
        g_dtHerstellerListe.Rows.Add("Metzeler")
        g_dtHerstellerListe.Rows.Add("Michelin")
        g_dtHerstellerListe.Rows.Add("Mitas")
        g_dtHerstellerListe.Rows.Add("Nankang")
        g_dtHerstellerListe.Rows.Add("Nexen")
        g_dtHerstellerListe.Rows.Add("NOKIAN")
        g_dtHerstellerListe.Rows.Add("Nordexx")
        g_dtHerstellerListe.Rows.Add("Ovation")
        g_dtHerstellerListe.Rows.Add("Patriot")
        g_dtHerstellerListe.Rows.Add("Pirelli")
        g_dtHerstellerListe.Rows.Add("Radar")
        g_dtHerstellerListe.Rows.Add("Sava")
        g_dtHerstellerListe.Rows.Add("Semperit")
        g_dtHerstellerListe.Rows.Add("Star Performer")
        g_dtHerstellerListe.Rows.Add("SUPERIA TIRES")
        g_dtHerstellerListe.Rows.Add("Tourador")
        g_dtHerstellerListe.Rows.Add("Toyo")
        g_dtHerstellerListe.Rows.Add("Tristar")
        g_dtHerstellerListe.Rows.Add("Uniroyal")
        g_dtHerstellerListe.Rows.Add("Vitour")
        g_dtHerstellerListe.Rows.Add("Vredestein")
        g_dtHerstellerListe.Rows.Add("Wanda Tyre")
        g_dtHerstellerListe.Rows.Add("WD-VELOCITY")
        g_dtHerstellerListe.Rows.Add("Westlake")
        g_dtHerstellerListe.Rows.Add("Windforce")
        g_dtHerstellerListe.Rows.Add("Yokohama")

    End Sub


    ''' <summary>
    ''' Uses the same column name as the general list and the same 55 brands in the same order. A
    ''' brand added to GetHerstellerListe has to be added here too, or the two lists differ.
    ''' </summary>
    Public Sub GetHerstellerListeAktionsware()

        g_dtHerstellerListeAktionsware.Columns.Add("Liste aller Hersteller")

        ' This row is added before all brands, so it always has index 0 and appears first. It is a
        ' selectable entry with its own text, not a brand name.
        g_dtHerstellerListeAktionsware.Rows.Add("- von keinem -")
        g_dtHerstellerListeAktionsware.Rows.Add("Achilles")
        g_dtHerstellerListeAktionsware.Rows.Add("Antares")
        g_dtHerstellerListeAktionsware.Rows.Add("A-Plus")
        g_dtHerstellerListeAktionsware.Rows.Add("Austone")
        g_dtHerstellerListeAktionsware.Rows.Add("Avon")
        g_dtHerstellerListeAktionsware.Rows.Add("Barum")
        g_dtHerstellerListeAktionsware.Rows.Add("BF-Goodrich")
        g_dtHerstellerListeAktionsware.Rows.Add("Bridgestone")
        g_dtHerstellerListeAktionsware.Rows.Add("Continental")
        g_dtHerstellerListeAktionsware.Rows.Add("COOPER")
        g_dtHerstellerListeAktionsware.Rows.Add("CST")
        g_dtHerstellerListeAktionsware.Rows.Add("Debica")
        g_dtHerstellerListeAktionsware.Rows.Add("Dunlop")
        g_dtHerstellerListeAktionsware.Rows.Add("Falken")
        g_dtHerstellerListeAktionsware.Rows.Add("Firestone")
        g_dtHerstellerListeAktionsware.Rows.Add("Fortuna")
        g_dtHerstellerListeAktionsware.Rows.Add("Fulda")
        g_dtHerstellerListeAktionsware.Rows.Add("GITI")
        g_dtHerstellerListeAktionsware.Rows.Add("Goodride")
        g_dtHerstellerListeAktionsware.Rows.Add("Goodyear")
        g_dtHerstellerListeAktionsware.Rows.Add("GT-Radial")
        g_dtHerstellerListeAktionsware.Rows.Add("Hankook")
        g_dtHerstellerListeAktionsware.Rows.Add("Imperial")
        g_dtHerstellerListeAktionsware.Rows.Add("Kleber")
        g_dtHerstellerListeAktionsware.Rows.Add("Kumho")
        g_dtHerstellerListeAktionsware.Rows.Add("Linglong")
        g_dtHerstellerListeAktionsware.Rows.Add("MATADOR")
        g_dtHerstellerListeAktionsware.Rows.Add("Maxxis")
        g_dtHerstellerListeAktionsware.Rows.Add("Mazzini")
        g_dtHerstellerListeAktionsware.Rows.Add("Metzeler")
        g_dtHerstellerListeAktionsware.Rows.Add("Michelin")
        g_dtHerstellerListeAktionsware.Rows.Add("Mitas")
        g_dtHerstellerListeAktionsware.Rows.Add("Nankang")
        g_dtHerstellerListeAktionsware.Rows.Add("Nexen")
        g_dtHerstellerListeAktionsware.Rows.Add("NOKIAN")
        g_dtHerstellerListeAktionsware.Rows.Add("Nordexx")
        g_dtHerstellerListeAktionsware.Rows.Add("Ovation")
        g_dtHerstellerListeAktionsware.Rows.Add("Patriot")
        g_dtHerstellerListeAktionsware.Rows.Add("Pirelli")
        g_dtHerstellerListeAktionsware.Rows.Add("Radar")
        g_dtHerstellerListeAktionsware.Rows.Add("Sava")
        g_dtHerstellerListeAktionsware.Rows.Add("Semperit")
        g_dtHerstellerListeAktionsware.Rows.Add("Star Performer")
        g_dtHerstellerListeAktionsware.Rows.Add("SUPERIA TIRES")
        g_dtHerstellerListeAktionsware.Rows.Add("Tourador")
        g_dtHerstellerListeAktionsware.Rows.Add("Toyo")
        g_dtHerstellerListeAktionsware.Rows.Add("Tristar")
        g_dtHerstellerListeAktionsware.Rows.Add("Uniroyal")
        g_dtHerstellerListeAktionsware.Rows.Add("Vitour")
        g_dtHerstellerListeAktionsware.Rows.Add("Vredestein")
        g_dtHerstellerListeAktionsware.Rows.Add("Wanda Tyre")
        g_dtHerstellerListeAktionsware.Rows.Add("WD-VELOCITY")
        g_dtHerstellerListeAktionsware.Rows.Add("Westlake")
        g_dtHerstellerListeAktionsware.Rows.Add("Windforce")
        g_dtHerstellerListeAktionsware.Rows.Add("Yokohama")

    End Sub
#End Region


End Module
