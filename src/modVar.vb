''' <summary>
''' Application-wide state: public fields that any form reads and writes, so values persist across
''' forms for the whole run and nothing here resets them.
''' </summary>
Module modVar

    Public g_ToolBezeichnung As String = "fenlafen (Reifen-Angebot-Manager) V2.5.0.0 [Stand: 23.11.2026]"
    ''' <summary>
    ''' Base folder for tool files; the CSV export builds its path from it, so it must be set before
    ''' that export runs.
    ''' </summary>
    Public g_strPfadTool As String
    ''' <summary>
    ''' Nothing until assigned.
    ''' </summary>
    Public g_strAcrobatExe As String

    ''' <summary>
    ''' Declared without New, so it stays Nothing until a view is assigned.
    ''' </summary>
    Public g_dvMangelKundenReifen As DataView

    'Der Reifen des Kunden
    Public cls_ReifenDesKunden As clsReifen
    ''' <summary>
    ''' Size text of the customer's tire; Nothing by default.
    ''' </summary>
    Public g_strReifengröße_Kundenreifen As String
    ''' <summary>
    ''' Starts at 0.
    ''' </summary>
    Public g_intAnzahlReifenDesKunden As Integer
    Public g_intID_Kundenreifen As Integer
    Public g_intIDKundenAngebotManuell As Integer

    ''' <summary>
    ''' Read once when the module is first used, so a session that runs across a year change keeps
    ''' the old year.
    ''' </summary>
    Public g_aktuellesJahr As Integer = Date.Now.Year

    ''' <summary>
    ''' DataView sort expression; every column it names must exist in the table of the view it is
    ''' applied to.
    ''' </summary>
    Public g_strSort As String = "F ASC, ServOff ASC, Netto ASC, kmh ASC, LdWert ASC"

    'Inhalt der Datei ZCalA1Iseep soll in ein DataSet eingelesen und in der DataView angezeigt werden.
    Public g_DSetHerstellerFavoriten As New DataSet

    'Die Reifen des Kunden
    Public g_dsMangelKundenReifen As New DataSet

    ''' <summary>
    ''' Starts at 0.
    ''' </summary>
    Public g_intIdReifenListe As Integer = 0

    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Public g_bolAnzahlReifenDesKundenPlusEins As Boolean = False
    'Beinhaltet die Reifen die der Kunde tatsächlich in der pdf hat
    Public g_dsMangelKundenReifenAnzeige As New DataSet

    'Die gesamte Reifenliste aus der XML [nur Ganzjahr]
    Public g_dsGesamteReifenListeAusXML As New DataSet

    'Die Reifen der Favoritenliste
    Public g_dsReifenFavoriten As New DataSet

    'Die Reifen die nicht angeboten werden sollen
    Public g_dsReifenBadListe As New DataSet

    'Die gesamte Reifenliste der Saison-Reifen
    Public g_dvAlleReifenDerSaison As New DataView
    ''' <summary>
    ''' Created with no table, so it holds no rows until a table is assigned.
    ''' </summary>
    Public g_dvAlleReifenGanzjahr As New DataView

    ' Ganzjahresreifen
    'Ein DataSet mit Reifen die zum Angebot in Frage kommen.
    'Ein DataSet mit Reifen die den Mangel des Kunden darstellen.
    Public g_dsReifenListe_Ganzjahr As New DataSet
    ''' <summary>
    ''' Also starts without a table.
    ''' </summary>
    Public g_dvFindeReifenDatensatzAus_Ganzjahr As New DataView
    ' Saisonreifen
    'Ein DataSet mit Reifen die zum Angebot in Frage kommen.
    Public g_dsReifenListe_Saison As New DataSet
    ''' <summary>
    ''' Also starts without a table.
    ''' </summary>
    Public g_dvFindeReifenDatensatzAus_Saison As New DataView

    'Für den Fall, dass der Service-Berater direkt ein Angebot erstellen möchte.
    'Die gesamte Reifenliste mit nur ganzjahres-Reifen
    Public g_dsGanzjahresreifen_ManuellesAngebot As New DataSet
    ''' <summary>
    ''' Empty DataSet with no tables, so Tables(0) fails until a table is added.
    ''' </summary>
    Public g_dsSaison_ManuellesAngebot As New DataSet

    Public g_dsReifenAnzeige As New DataSet

    'Dataset bereit halten zum Suchen der gewünschten Reifen für das Angebot
    Public g_dsKundenReifenAngebot As New DataSet

    'In mehreren dataset werden die Angeboten für den Kunden übergeben.
    'Dataset für Saisonreifen bereitstellen
    Public g_dsAngeboteKundenReifenFürSaison As New DataSet

    Public g_dsAngeboteKundenReifenFürGanzjahr As New DataSet

    ' Manueller Angebot bereit halten
    Public g_dsAngeboteKundenReifenManuell As New DataSet
    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Public g_bolManuellesAngebotErstellen As Boolean = False

    ''' <summary>
    ''' Both start as empty DataSets with no tables.
    ''' </summary>
    Public g_dsManuelleReifenAngeboteFürSaison As New DataSet
    Public g_dsManuelleReifenAngeboteFürGanzjahr As New DataSet

    ''' <summary>
    ''' Nothing by default.
    ''' </summary>
    Public g_strSaison As String
    'Für die Bezeichnung Fahrzeughersteller und Sonderattribute sonderfälle mit falscher Bezeichnung
    Public g_intAnzahlFalscheBezeichnungFabrikatDesKunden As Integer = 0
    ''' <summary>
    ''' Counter starting at 0, like the Fabrikat counter above it.
    ''' </summary>
    Public g_intAnzahlFalscheBezeichnungProfilDesKunden As Integer = 0

    ''' <summary>
    ''' Nothing by default.
    ''' </summary>
    Public g_strFahrzeugHersteller As String
    'Aufzählung der persönlichen Merkmale, die in der PDF wichtig sein können
    Public g_strSonderAtributeFahrzeugHersteller As String
    ''' <summary>
    ''' Boolean field, so it starts as False.
    ''' </summary>
    Public g_bolOTLGVorhanden As Boolean

    'Wichtig: Einbeziehung in das Angebot
    Public g_strQuelleDerEinlagerung As String
    ''' <summary>
    ''' Both flags start as False.
    ''' </summary>
    Public g_bolBevorratung As Boolean
    Public g_bolBevorratungBevorzugt As Boolean
    ''' <summary>
    ''' Table and view stay Nothing until assigned.
    ''' </summary>
    Public g_dtBevorratung As DataTable
    Public g_dvBevorratung As DataView

    'Die Montagekosten Brutto
    Public g_dblMontageKostenBruttoEinenReifen As Double = 23.31
    ''' <summary>
    ''' Gross costs rise per tire: 23.31 for one, then +10.82, +11.41 and +11.42 for two, three and
    ''' four tires.
    ''' </summary>
    Public g_dblMontageKostenBruttoZweiReifen As Double = 34.13
    Public g_dblMontageKostenBruttoDreiReifen As Double = 45.54
    Public g_dblMontageKostenBruttoVierReifen As Double = 56.96

    'Die Montagekosten Netto
    Public g_dblMontageKostenNettoEinenReifen As Double
    ''' <summary>
    ''' The net counterparts start at 0.
    ''' </summary>
    Public g_dblMontageKostenNettoZweiReifen As Double
    Public g_dblMontageKostenNettoDreiReifen As Double
    Public g_dblMontageKostenNettoVierReifen As Double

    ''' <summary>
    ''' Surcharges are percent numbers (20 means 20 %), unlike the VAT rate below, which is a
    ''' fraction.
    ''' </summary>
    Public g_dblAufschlagInProzentKlein As Double = 20
    Public g_dblAufschlagInProzentGross As Double = 20
    ''' <summary>
    ''' Starts at 0.
    ''' </summary>
    Public g_dblAufschlagAb As Double = 0

    ''' <summary>
    ''' A fraction, not a percent: a net amount times 1.19 gives the gross amount, e.g. 19.59 × 1.19
    ''' ≈ 23.31.
    ''' </summary>
    Public g_dblMwStSatz As Double = 0.19

    ''' <summary>
    ''' One shared ErrorProvider created with the module, not owned by any form's components
    ''' container.
    ''' </summary>
    Public ErrTxtFürTextbox As New ErrorProvider

    'Die OTLG-Reifen sollen nur aufgezeigt werden.
    Public g_bolNurOTLG As Boolean = True

    'Gegebenefalls ist TRUE wenn der Verkäufer eine OTLG-Liste hat.
    Public g_bolOTLG_Liste_Vorhanden As Boolean = True

    'Das Merkmal OTLG ist im Einkaufspreis enthalten
    Public g_bolOTLG_Einkaufspreis As Boolean = False

    'Es sollen nur gerade Anzahl von Reifen angeboten werden.
    Public g_Nur_Gerade_Anzhal_Reifen_anbieten As Boolean = False

    'Name des Lizenznehmers
    Public g_strLizenznehmer As String = ""

    'NutzerStufe 0 ist Service-Berater
    'NutzerStufe 1 ist Verkäufer
    Public g_intNutzerStufe As Integer = 0

    'Anzahl der Angebote die Pro Kunde gemacht werden können.
    'Maximum: 4
    Public g_bytAnzahlAngeboteProKunde As Byte = 0

    'Umsatz von 2 Reifen reichen für eine PDF-Angebot
    'Wert wird je nach Ausstattung gemacht.
    Public sngUmsatzAngebot1 As Single = 0
    ''' <summary>
    ''' Starts at 0 like the first value.
    ''' </summary>
    Public sngUmsatzAngebot2 As Single = 0
    Public sngUmsatzAngebot3 As Single = 0

    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Public bolUmsatzBerechnet As Boolean = False

    'Der Vergleich zwischen dem Reifen des Kunden und den angebotenen Reifen ob in bezug auf Profil.
    Public g_bytProzentVergleichProfilMax As Byte = 85 '[0% .. 100%]

    ''' <summary>
    ''' Windows user name, read once when the module initializes, so it stays fixed for the run.
    ''' </summary>
    Public g_UserName As String = Environment.UserName
    'Diese Variable enthält den Pfad und den Dateinamen der PDF-Datei, die erzeugt werden soll.
    Public g_strPfadUndDateiAngeboteSaison As String = ""
    ''' <summary>
    ''' Defaults to an empty string, not Nothing.
    ''' </summary>
    Public g_strPfadUndDateiAngeboteGanzjahr As String = ""
    Public g_strPfadUndDateiAngeboteManuelle As String = ""

    'Wenn FALSE dann sollen in der pdf alle möglichen angebot als Vorschlag aufgezeigt werden.
    Public g_bolAngebotDrucken As Boolean = False
    'Wegen Sperrung der Funktionen für Service-Berater
    Public g_bolAnsichtFürServiceBerater As Boolean = False

    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Public g_bolStückzahlReifenÄndern As Boolean = False

    'Fußzeile in Angebot anzeigen
    Public g_bolFußzeileImAngebotAnzeigen As Boolean = True


    'TABSKonfigTool_Nutzer
    'Das 4 Element ist der Wert der in der DB geändert werden soll.
    'In access wird die Überschrift kürzer gestaltet
    '( Variante2 )
    'Daten für diese Variable kommen aus frmKonfigToolNutzer
    Public ArrFelderKonfigToolNutzer(,) As String = {
                    {"FirmenName", ""},
                    {"Titel", ""},
                    {"Vorname", ""},
                    {"Nachname", ""},
                    {"Strasse", ""},
                    {"PLZ", ""},
                    {"Ort", ""},
                    {"Land", ""},
                    {"TelKopf", ""},
                    {"FaxKopf", ""},
                    {"MailKopf", ""},
                    {"Geschaeftsfuehrer", ""},
                    {"SitzDerGesellschaft", ""},
                    {"Amtsgericht", ""},
                    {"UStIdNr", ""},
                    {"SteuerNr", ""},
                    {"Bank1", ""},
                    {"IBAN1", ""},
                    {"BIC1", ""},
                    {"Bank2", ""},
                    {"IBAN2", ""},
                    {"BIC2", ""},
                    {"Bank3", ""},
                    {"IBAN3", ""},
                    {"BIC3", ""},
                    {"PfadLogoLinks", ""},
                    {"HoeheLogoLinks", ""},
                    {"PfadLogoRechts", ""},
                    {"HoeheLogoRechts", ""},
                    {"HoeheKopfZeile", ""},
                    {"HoeheContent", ""},
                    {"Betreff", ""},
                    {"Anrede", ""},
                    {"TextOben", ""},
                    {"TextUnten", ""},
                    {"TelFuß", ""},
                    {"FaxFuß", ""},
                    {"MailFuß", ""},
                    {"Internet", ""},
                    {"BetreffAnAutohaus", ""},
                    {"BetreffSerienMail", ""},
                    {"TextSerienMail", ""},
                    {"ZeichenGrößeBody", ""},
                    {"FusszeileAnzeigen", ""},
                    {"AbstandUnterLogo", ""},
                    {"AbstandUnterAnschrift", ""},
                    {"AbstandUnterInhalt", ""}
                }

End Module
