' Brings a set of local database files up to the schema the rest of the program reads and writes,
' by issuing a fixed list of Access-style SQL DDL statements. The single function builds each
' CREATE TABLE, ALTER TABLE ADD, ALTER COLUMN or CREATE INDEX text into one string variable and
' hands it to AlterTable, together with a bnMOBDatenbank value that selects the target file.
' Tables that exist in several files, such as MontAuftrag and MontAuftragAzt, get the same
' statement once per file, so their copies keep matching columns. Order matters: a table is
' created before later statements alter it, and a column is added before its type is changed.
Imports System.Xml
Imports ALVEDOR.MOB.melriTix.clsTypes
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Xml.XPath
Imports System.Math
Imports System.Windows.Forms
Imports System.Web
Imports System.Web.Script.Serialization

Partial Public Class clsFunctions

    ''' <summary>
    ''' Returns True after every statement in the list has been handed to AlterTable. No path
    ''' returns False, and no result from AlterTable is read, so True means only that the sequence
    ''' ran to the end. Nothing here checks whether a table, column or index already exists before
    ''' issuing DDL, so each run reissues the whole list; whether a repeat "add" or "CREATE" stops
    ''' anything depends entirely on how AlterTable handles the database error. An exception
    ''' escaping AlterTable ends the method before the return.
    ''' </summary>
    Public Shared Function doDatenbankenEinrichtenTesten() As Boolean
        ' Starts False and is set only once, just before the return, after the last DDL call.
        Dim bResult As Boolean = False
        ' One buffer reused for every statement; each block overwrites it before its AlterTable
        ' calls, so a block that forgot to assign it would resend the previous statement.
        Dim strSQL As String
        Dim strTable As String
        Dim strColumn As String

        'Update für Monteuranpassung Projektbezogen #20160509
        '***************************************************
        strSQL = "ALTER Table MontAuftragAzt add StdUebergeben double"
        ' The same MontAuftragAzt change goes to both bnMOBAuftraege and bnMOBAuftraegeHistory;
        ' adding a column to only one of the pair would leave the two copies of the table with
        ' different columns.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        ' ALTER COLUMN to memo turns AuftrAusgefArb into a long-text field, so its contents are no
        ' longer capped by a text(n) length; this is a type change on an existing column, not an
        ' add.
        strSQL = "ALTER Table MontAuftrag ALTER COLUMN AuftrAusgefArb memo"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        'Update für Montage Lager Buchungen #20160606
        '************************************************************
        strSQL = "CREATE Table MontAuftragPosLager (ID AUTOINCREMENT CONSTRAINT MyIDConstraint PRIMARY KEY, fk_PosKey text(100), PosProj text(60), BuchungsArt INTEGER, BuchungsMenge DOUBLE, BstLagerProjektBeleg text(35), BstLagerBuchungID INTEGER, BstLagerBuchungUebertragen INTEGER, Bemerkung text(255))"
        ' Creates MontAuftragPosLager with an AUTOINCREMENT ID as primary key, so inserts must not
        ' supply ID; on a second run the table already exists and the CREATE is issued again
        ' anyway.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        'Update für WT BestLagerBuchung negative Mengen #20160617
        '************************************************************
        strSQL = "ALTER Table MontAuftragAzt add KoArtX integer"
        ' From here on, each block adds one MontAuftragAzt column and repeats it for the history
        ' file; KoArtX is stored as an integer.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        'Update WT BestLagerBuchung negative Mengen #20160623
        '***************************************************
        strSQL = "ALTER Table MontAuftragAzt add LohnMerker text(1)"
        ' text(1) limits LohnMerker to a single character.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        'Update WT BestLagerBuchung negative Mengen #20160831
        '***************************************************
        strSQL = "ALTER Table MontAuftragAzt add KM double"
        ' KM and EntfWO, added next, are both double, so fractional values are kept; AbwWO after
        ' them is integer only.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        'Update WT BestLagerBuchung negative Mengen #20160831
        '***************************************************
        strSQL = "ALTER Table MontAuftragAzt add EntfWO double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        'Update WT BestLagerBuchung negative Mengen #20160831
        '***************************************************
        strSQL = "ALTER Table MontAuftragAzt add AbwWO integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        ' FixBetrag, Lohn, BewertLohn and ErmBetrag are all double columns added one by one to the
        ' same pair of files.
        strSQL = "ALTER Table MontAuftragAzt add FixBetrag double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftragAzt add Lohn double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftragAzt add BewertLohn double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftragAzt add ErmBetrag double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        ' PosKey here allows 150 characters, while fk_PosKey in MontAuftragPosLager allows 100, so
        ' a key of, say, 120 characters fits this column but not that one.
        strSQL = "ALTER Table MontAuftragAzt add PosKey text(150)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        'Bedarfsmeldung ***********************************************
        strSQL = "ALTER Table Bedarfsmeldung add AbtNr integer"
        ' Bedarfsmeldung changes target only bnMOBBedarfsmeldung; no history copy of this table is
        ' altered anywhere in this method.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'Projekt       ************************************************
        strSQL = "CREATE Table ProjektAustauschinfo (ID AUTOINCREMENT CONSTRAINT MyIDConstraint PRIMARY KEY, ProjNr text(15), SyncKopfdaten DATETIME, SyncAustauschDB DATETIME, SyncArchiv DATETIME)"
        ' ProjektAustauschinfo keeps three separate DATETIME sync stamps per ProjNr; ProjNr is
        ' text(15), the same width as ProjNr in ProjektAdressen and ProjektNr in
        ' MontAuftragAufmass.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBProjekt, "")

        ' ProjektAdressen links a project number to an address number (AdrNrGes text(24)), both in
        ' the bnMOBProjekt file; no foreign key or unique index is declared, so duplicates are not
        ' blocked by the schema.
        strSQL = "CREATE Table ProjektAdressen (ID AUTOINCREMENT CONSTRAINT MyIDConstraint PRIMARY KEY, ProjNr text(15), AdrNrGes text(24), Bemerkung text(255))"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBProjekt, "")

        '#######################################################################################
        '#######################################################################################
        '#######################################################################################

        strSQL = "ALTER Table MontAuftrag add PlanStunden double"
        ' Starts a run of MontAuftrag columns, each sent to the live and history order files; the
        ' Rech* columns that follow hold a second, separate address beside the order's own address
        ' fields.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        ' RechAdrNrGes is text(50), wider than the text(24) AdrNrGes used in ProjektAdressen and
        ' adrAnsprechpartner, so an address number copied from there always fits.
        strSQL = "ALTER Table MontAuftrag add RechAdrNrGes text(50)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftrag add RechName text(150)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftrag add RechVorname text(150)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftrag add RechZusatz text(150)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftrag add RechStrasse text(100)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftrag add RechPLZ text(10)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftrag add RechOrt text(100)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftrag add ExtAuftragsNummer text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        strSQL = "ALTER Table MontAuftrag add Unterzeichner text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        ' Zustellungsart is an integer code; the values it may take are not defined by the schema.
        strSQL = "ALTER Table MontAuftrag add Zustellungsart integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")


        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170124
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add WAnlagenNr text(50)"
        ' These Bedarfsmeldung additions, like the ones after them, go only to
        ' bnMOBBedarfsmeldung.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")


        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170124
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add Bemerkung text(40)"
        ' Bemerkung on Bedarfsmeldung allows only 40 characters, shorter than the text(255)
        ' Bemerkung columns in other tables, so text copied between them can be too long here.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add LieferTerminInfo text(15)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add LieferAdresse text(24)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add KommissionsAdresse text(24)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen add Kurztext1 text(40)"
        ' BedarfsmeldungPositionen lives in the same bnMOBBedarfsmeldung file as Bedarfsmeldung,
        ' so both headers and positions are extended through the same target.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen add Kurztext2 text(40)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen add ZuschlagSatz text(255)"
        ' ZuschlagSatz is stored as text(255), not as a number, so any arithmetic on it needs a
        ' conversion when read.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen add BruttoPreis double"
        ' BruttoPreis is a double; with the Rabatt columns added later, prices and discounts on a
        ' position are kept as floating-point values.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen add ZInfo text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen add LieferTerminInfo text(15)"
        ' Uses the same text(15) width as LieferTerminInfo on Bedarfsmeldung, so a header value
        ' copied to a position fits.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'Tabelle für das Anmassen #1914
        '**********************************************

        strSQL = "CREATE Table MontAuftragAufmass (ID AUTOINCREMENT CONSTRAINT MyIDConstraint PRIMARY KEY, fk_MontAuftragID integer, AufmassKey text(60), ProjektNr text(15), Nummer integer, Blatt integer, ZwBlatt integer, Menge double, Ergebnis double, ErstDatum datetime, AendDatum datetime, Summe double, PosKey text(65), Zeile text(10), HeaderMK text(1), PosAnzeige text(46), Titel text(20), Pos text(20), UPosition text(6), Erlaeuterung text(50), RechenAnsatz memo, Formel text(5), TextNrKey text(50), TextNr text(10), LText memo, Kennung text(2), BearbeiterErst text(10), BearbeiterAend text(10), Grunddaten memo, ZeileInt integer)"
        ' Creates MontAuftragAufmass in the live and history order files; fk_MontAuftragID is a
        ' plain integer with no declared foreign key, and RechenAnsatz, LText and Grunddaten are
        ' memo columns without a length cap.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add Liefertermin text(20)"
        ' Liefertermin is text(20), while the LieferTerminInfo column added earlier on the same
        ' table is text(15); the two are separate columns.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add Ansprechpartner text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add Herkunft integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add GemeldetAm date"
        ' GemeldetAm and GeprueftAm use the date type, while GemeldetVon and GeprueftVon are
        ' text(255) fields beside them.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add GemeldetVon text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add GeprueftAm date"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add GeprueftVon text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add AbschlussArt integer"
        ' AbschlussArt is an integer code; Kategorie below is free text(255).
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table Bedarfsmeldung add Kategorie text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen add Ansprechpartner text(255)"
        ' Ansprechpartner is added to positions too, with the same text(255) width as on
        ' Bedarfsmeldung, so the header value fits a position.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'B4A Datenbank Erweitungen für Bedarfsmeldung #20170125
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen add PositionsTyp integer"
        ' PositionsTyp, like Herkunft further down, is an integer code on each position.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'Datenbank Erweitungen für ixviLinNeu #1963
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen add Rabatt1 double"
        ' Adds three discount slots, each a double value (Rabatt1–3) paired with a text(255) memo;
        ' the pairs are added one column per statement.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        strSQL = "ALTER Table BedarfsmeldungPositionen add RabattMemo1 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        strSQL = "ALTER Table BedarfsmeldungPositionen add Rabatt2 double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        strSQL = "ALTER Table BedarfsmeldungPositionen add RabattMemo2 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        strSQL = "ALTER Table BedarfsmeldungPositionen add Rabatt3 double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        strSQL = "ALTER Table BedarfsmeldungPositionen add RabattMemo3 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        ' IDPSPositionen is text(50), not a number, so any id written here is stored as a string.
        strSQL = "ALTER Table BedarfsmeldungPositionen add IDPSPositionen text(50)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        strSQL = "ALTER Table BedarfsmeldungPositionen add OrderIndex integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        strSQL = "ALTER Table BedarfsmeldungPositionen add Herkunft integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        ' The three ...Uebergeben columns record, per position, a booking id (integer), a position
        ' key (text(65), the same width as PosKey in MontAuftragAufmass) and a process type
        ' (integer).
        strSQL = "ALTER Table BedarfsmeldungPositionen add IDBstLagerBuchungUebergeben integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        strSQL = "ALTER Table BedarfsmeldungPositionen add PosKeyUebergeben text(65)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        strSQL = "ALTER Table BedarfsmeldungPositionen add VorgangsArtUebergeben integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'Service Wartung Erweiterungen/Anpassungen #1964
        '************************************************************
        strSQL = "ALTER Table WartVertraege add KuendDatum date"
        ' WartVertraege lives in bnMOBWartung, which is a different target from the bnMOBWartungV2
        ' file used for the WartungsAnlagen tables further down.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        'Zeiterfassung Erweiterungen #2040
        '************************************************************
        strSQL = "ALTER Table ZeitCache add isGleitzeit integer"
        ' A run of ZeitCache columns in bnMOBZeiterfassung; isGleitzeit is an integer, not a YESNO
        ' field, so it can hold more than two states.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        'Zeiterfassung Erweiterungen #2040
        '************************************************************
        strSQL = "ALTER Table ZeitCache add berTage double"
        ' berTage is a double, so part days such as 0.5 can be stored; Minuten, added below, is an
        ' integer.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        'Zeiterfassung Erweiterungen #2040
        '************************************************************
        strSQL = "ALTER Table ZeitCache add VerrechnetAm date"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        'Zeiterfassung Erweiterungen #2040
        '************************************************************
        strSQL = "ALTER Table ZeitCache add Herkunft integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        'Zeiterfassung Erweiterungen #2040
        '************************************************************
        strSQL = "ALTER Table ZeitCache add fkMontJournMonteureStundenID integer"
        ' fkMontJournMonteureStundenID is a plain integer; no foreign key is declared, so the
        ' schema does not check that the referenced row exists.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        'Zeiterfassung Erweiterungen #2040
        '************************************************************
        strSQL = "ALTER Table ZeitCache add Minuten integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        'Zeiterfassung Erweiterungen #2040
        '************************************************************
        strSQL = "ALTER Table ZeitCache add HerkunftKey text(255)"
        ' HerkunftKey, text(255), sits beside the integer Herkunft added above.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        'Mobile Fotos #2092
        '************************************************************
        strSQL = "ALTER Table MontAuftragBase64Items add UebertragungsArt integer"
        ' UebertragungsArt is added to MontAuftragBase64Items in three live files: bnMOBAuftraege,
        ' bnMOBAufmasse and bnMOBTagesberichte.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        ' Reassigns the identical statement, so the three history files below receive exactly the
        ' same column definition as the live ones.
        strSQL = "ALTER Table MontAuftragBase64Items add UebertragungsArt integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        'Erweiterungen für Hauptmonteur + Qualifikation #2210
        '************************************************************
        strSQL = "ALTER Table MontAuftrag add Hauptmonteur long integer"
        ' Hauptmonteur is declared as "long integer" in all six order-type files;
        ' MontJournHistory, created later, declares its Hauptmonteur as integer.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        strSQL = "ALTER Table MontAuftrag add Hauptmonteur long integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        ' The same six-file pattern: three live files, the statement set again with the same text,
        ' then three history files.
        strSQL = "ALTER Table MontAuftrag add Qualifikation text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        strSQL = "ALTER Table MontAuftrag add Qualifikation text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        'Erweiterung u.a. für Bedarfsmeldung Übergabe Montageauftrag #2251
        '************************************************************
        strSQL = "ALTER Table MontAuftrag add mobBedarfsmeldung integer"
        ' mobBedarfsmeldung, like the three Folgeauftrag columns after it, follows the same
        ' six-file pattern.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        strSQL = "ALTER Table MontAuftrag add mobBedarfsmeldung integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        'Erweiterung u.a. für Bedarfsmeldung Übergabe Montageauftrag #2251
        '************************************************************
        strSQL = "ALTER Table MontAuftrag add FolgeauftragPlanstunden double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        strSQL = "ALTER Table MontAuftrag add FolgeauftragPlanstunden double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        ' FolgeauftragBeschreibung is text(255); longer descriptions would need a memo column as
        ' used for AuftrAusgefArb.
        strSQL = "ALTER Table MontAuftrag add FolgeauftragBeschreibung text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        strSQL = "ALTER Table MontAuftrag add FolgeauftragBeschreibung text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        'Erweiterung u.a. für Bedarfsmeldung Übergabe Montageauftrag #2251
        '************************************************************
        strSQL = "ALTER Table MontAuftrag add Folgeauftrag integer"
        ' Folgeauftrag is an integer here and is declared the same way in MontJournHistory below.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        strSQL = "ALTER Table MontAuftrag add Folgeauftrag integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        'Häkchen bei Bedarfsmelodung entfernen #2316
        '************************************************************
        strSQL = "ALTER Table Kataloge ALTER COLUMN OCIKennung text(250)"
        ' Kataloge lives in bribeLix, so this runs once, not for each order file.
        AlterTable(strSQL, bnMOBDatenbank.bribeLix, "")

        'Häkchen Bedarf #2337
        '************************************************************
        strSQL = "ALTER Table BedarfsmeldungPositionen ALTER COLUMN Kurztext text(85)"
        ' Widens Kurztext on positions to 85 characters; values already stored are kept, only the
        ' limit changes.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        'Erweiterung u.a. für Adressen-Historie #2360
        '************************************************************
        strSQL = "CREATE Table MontJournHistory (ID AUTOINCREMENT CONSTRAINT MyIDConstraint PRIMARY KEY, MontJournID integer, Montageauftragsnummer text(50), VorgangsArt INTEGER, VorgangsNr text(100), WAnlagenNr text(50), Betreff text(255), TerminId integer, Termin datetime, TerminBis datetime, AdrNrGes text(50), Name text(150), Vorname text(150), Zusatz text(150), Strasse text(100), PLZ text(10), Ort text(100), Kontakt1 text(255), Kontakt2 text(255), Kontakt3 text(255), AuftrGeber text(50), IntBem text(255), Kategorie text(255), RegieZuProjekt text(25), AbtNr integer, Bemerkung text(255), Status integer, anStderfUeberg bit, Wiedervorlage datetime, AuftrErledigt integer, AuftrErledigtZusatz text(255), AuftrAusgefArb memo, CreateUser text(8), CreateDate datetime, EditUser text(8), EditDate datetime, MOBStatus integer, MontageauftragsART integer, PlanStunden double, RechAdrNrGes text(50), RechName text(150), RechVorname text(150), RechZusatz text(150), RechStrasse text(100), RechPLZ text(10), RechOrt text(100), ExtAuftragsNummer text(255), Unterzeichner text(255), Zustellungsart integer, Hauptmonteur integer, Qualifikation text(255), mobBedarfsmeldung integer, FolgeauftragPlanstunden double, FolgeauftragBeschreibung text(255), Folgeauftrag integer)"
        ' MontJournHistory is created in bnMOBAdressen, a different file from the order files; its
        ' column list repeats MontAuftrag's columns up to Folgeauftrag. It must be created here,
        ' before the later blocks that add TerminISTVon and the other newer columns to it, or
        ' those ALTER statements would find no table.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")


        '' Erweiterung zum Ändern der WartAnlagenTabelle weil diese im Web verändert wurde und hinkt jetzt hinterher
        strSQL = "ALTER Table WartAnlagen add BenutzerFeld1 text(255)"
        ' WartAnlagen in bnMOBWartung gets ten free text fields, BenutzerFeld1 to BenutzerFeld10,
        ' each text(255), one statement per column.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        strSQL = "ALTER Table WartAnlagen add BenutzerFeld2 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")
        strSQL = "ALTER Table WartAnlagen add BenutzerFeld3 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        strSQL = "ALTER Table WartAnlagen add BenutzerFeld4 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        strSQL = "ALTER Table WartAnlagen add BenutzerFeld5 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        strSQL = "ALTER Table WartAnlagen add BenutzerFeld6 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        strSQL = "ALTER Table WartAnlagen add BenutzerFeld7 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        strSQL = "ALTER Table WartAnlagen add BenutzerFeld8 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        strSQL = "ALTER Table WartAnlagen add BenutzerFeld9 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        strSQL = "ALTER Table WartAnlagen add BenutzerFeld10 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartung, "")

        'Erweitung Personal
        strSQL = "ALTER Table Personal add mobDeviceID text(30)"
        ' Personal is in bribeLix, the same file as IxvilinUser and Kataloge.
        AlterTable(strSQL, bnMOBDatenbank.bribeLix, "")

        ' MobMonteurLager goes to the same bribeLix target as mobDeviceID above.
        strSQL = "ALTER Table Personal add MobMonteurLager text(50)"
        AlterTable(strSQL, bnMOBDatenbank.bribeLix, "")

        'Service Ixvilin User #254
        '************************************************************
        strSQL = "CREATE Table IxvilinUser (UserID text(8) CONSTRAINT MyUserIDConstraint PRIMARY KEY, UserName text(50), UserPW text(10), UserRights memo, MemberIn text(50), Login datetime, Logout datetime, Adresse text(24), LoginInfo text(255))"
        ' IxvilinUser uses UserID text(8) as primary key instead of an AUTOINCREMENT ID, so every
        ' insert must supply a unique user id of at most 8 characters; UserRights is memo, so it
        ' has no length cap.
        AlterTable(strSQL, bnMOBDatenbank.bribeLix, "")

        'Erweiterungen Adressen Deskontakte #1954
        '************************************************************
        strSQL = "ALTER Table adrKontakte add AnsprechpartnerID integer"
        ' adrKontakte gains AnsprechpartnerID and KontaktArtTyp as integers; AnsprechpartnerID
        ' carries the same name as the key of adrAnsprechpartner created right after, but no
        ' foreign-key constraint ties them.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        strSQL = "ALTER Table adrKontakte add KontaktArtTyp integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        strSQL = "CREATE Table adrAnsprechpartner (AnsprechpartnerID integer CONSTRAINT MyAnsprechpartnerIDConstraint PRIMARY KEY, AdrNrGes text(24), Anrede INTEGER, Nachname text(255), Vorname text(255), Zusatz text(255), Bemerkung text(255), Foto memo, Geburtstag datetime, BenutzerFeld1 text(255), BenutzerFeld2 text(255), BenutzerFeld3 text(255), BenutzerFeld4 text(255), BenutzerFeld5 text(255))"
        ' adrAnsprechpartner's key is a plain integer primary key, not AUTOINCREMENT, so the id
        ' must come from the data being inserted; a duplicate id is rejected by the primary key.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Erweiterungen Regie Mobil #1944
        '************************************************************
        strSQL = "ALTER Table Regie add BAuftragStatus integer"
        ' A long run of Regie columns, all sent only to bnMOBRegie; the three status columns are
        ' separate integers.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add AuftragStatus integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add AAuftragStatus integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        ' Createuser and Edituser are text(8), the same width as UserID in IxvilinUser, so a user
        ' id stored there always fits.
        strSQL = "ALTER Table Regie add Createuser text(8)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add Createdate datetime"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add Edituser text(8)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add Editdate datetime"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add RechnungNr text(25)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add Qualifikation text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add Benutzer1 text(25)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        ' Regie spells the delivery contact column fkAnsprechpartnerIDLiefAdr, while MontAuftrag
        ' below uses fkAnsprechpartnerIDLieferAdr; queries must use each table's own name.
        strSQL = "ALTER Table Regie add fkAnsprechpartnerIDLiefAdr integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add fkAnsprechpartnerIDRechAdr integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add fkAnsprechpartnerIDKommAdr integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add NachunternehmerAdrKuerzel text(24)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add IntervallAusfuehrungDatum datetime"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add NachUnternehmerLeistungstext text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add NachUnternehmerKonditionstext text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        ' YESNO creates an Access boolean column; DruckeVertragsPauschale and Nachunternehmer
        ' below use the same type.
        strSQL = "ALTER Table Regie add Wartung YESNO"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add Anlagenart integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        ' Herkunft, Herkunftsart and HerkunftId are three separate integers added one per
        ' statement.
        strSQL = "ALTER Table Regie add Herkunft integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add Herkunftsart integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add HerkunftId integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add PlanStunden double"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add DruckeVertragsPauschale YESNO"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add FkEbeneId integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        ' Regie gets five BenutzerFeld columns, half as many as WartAnlagen above.
        strSQL = "ALTER Table Regie add BenutzerFeld1 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add BenutzerFeld2 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add BenutzerFeld3 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add BenutzerFeld4 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add BenutzerFeld5 text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        ' InfoFuerMonteur is memo here; the same column name is added to MontAuftrag near the end
        ' with the same type.
        strSQL = "ALTER Table Regie add InfoFuerMonteur memo"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add Nachunternehmer YESNO"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add Kondition integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        ' Sammelrechnungsnummer uses the same text(25) width as RechnungNr above.
        strSQL = "ALTER Table Regie add Sammelrechnungsnummer text(25)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        strSQL = "ALTER Table Regie add AnlagenNummer text(24)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBRegie, "")

        'Erweiterungen MontageJournMobil #2427
        '************************************************************

        'Erweiterung um TerminISTVon #2427
        strSQL = "ALTER Table MontAuftrag add TerminISTVon datetime"
        ' From here each MontAuftrag column goes to all six order-type files in one block without
        ' reassigning strSQL between the live and history calls, followed by a matching
        ' MontJournHistory change in bnMOBAdressen.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        ' Adds the same column to MontJournHistory so its columns keep following MontAuftrag; this
        ' only works because the table was created earlier in this run or a previous one.
        strSQL = "ALTER Table MontJournHistory add TerminISTVon datetime"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Erweiterung um TerminISTBis #2427
        strSQL = "ALTER Table MontAuftrag add TerminISTBis datetime"
        ' TerminISTBis follows the same six-file pattern as TerminISTVon.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        strSQL = "ALTER Table MontJournHistory add TerminISTBis datetime"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Erweiterung um fkAnsprechpartnerIDRechAdr #2427
        strSQL = "ALTER Table MontAuftrag add fkAnsprechpartnerIDRechAdr integer"
        ' The contact id for the second address is a plain integer with no declared foreign key.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")


        strSQL = "ALTER Table MontJournHistory add fkAnsprechpartnerIDRechAdr integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Erweiterung um fkAnsprechpartnerIDLieferAdr #2427
        strSQL = "ALTER Table MontAuftrag add fkAnsprechpartnerIDLieferAdr integer"
        ' Note the column name LieferAdr here, which differs from LiefAdr used in Regie.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")


        strSQL = "ALTER Table MontJournHistory add fkAnsprechpartnerIDLieferAdr integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Erweiterung um NachunternehmerAdrKuerzel #2427
        strSQL = "ALTER Table MontAuftrag add NachunternehmerAdrKuerzel text(24)"
        ' NachunternehmerAdrKuerzel is text(24), the same width used for it in Regie.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")


        strSQL = "ALTER Table MontJournHistory add NachunternehmerAdrKuerzel text(24)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Erweiterung um NachUnternehmerLeistungstext #2427
        strSQL = "ALTER Table MontAuftrag add NachUnternehmerLeistungstext text(255)"
        ' The two NachUnternehmer text columns match the text(255) widths given to them in Regie.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")


        strSQL = "ALTER Table MontJournHistory add NachUnternehmerLeistungstext text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Erweiterung um NachUnternehmerKonditionstext #2427
        strSQL = "ALTER Table MontAuftrag add NachUnternehmerKonditionstext text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")


        strSQL = "ALTER Table MontJournHistory add NachUnternehmerKonditionstext text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Erweiterung um AmpelKennzeichenMobMonteur #2427
        strSQL = "ALTER Table MontAuftrag add AmpelKennzeichenMobMonteur YESNO"
        ' A YESNO column, so it holds true or false only.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")


        strSQL = "ALTER Table MontJournHistory add AmpelKennzeichenMobMonteur YESNO"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Erweiterung um Anlagenart #2427
        strSQL = "ALTER Table MontAuftrag add Anlagenart integer"
        ' Anlagenart is an integer here, as in Regie.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")


        strSQL = "ALTER Table MontJournHistory add Anlagenart integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAdressen, "")

        'Client Server bzw xml Schnittstelle #2649
        '************************************************************
        strSQL = "CREATE UNIQUE INDEX ID_index ON MontAuftragBase64Items (ID)"
        ' Creates a unique index named ID_index on MontAuftragBase64Items.ID, only in
        ' bnMOBAuftraege; the other files holding that table get no such index here, and on a
        ' repeat run the index name is already taken.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")

        'Erweiterungen Wartung #2522
        '************************************************************
        strSQL = "ALTER Table WartungsAnlagen ALTER COLUMN Abteilungsnummer Long"
        ' Changes Abteilungsnummer on WartungsAnlagen to Long in bnMOBWartungV2; existing values
        ' are converted by the database, and the column must already exist because nothing here
        ' adds it.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")

        'Zeiterfassung/Ermittlung Erweiterungen #2588
        '************************************************************
        strSQL = "ALTER Table MontAuftragAzt add erfasstTyp integer"
        ' Five MontAuftragAzt columns (erfasstTyp, BemerkungIntern, fkTaetigkeitenId, AusZeitApp,
        ' fkMontJournStdVeredlungId) go to all six order-type files; the same five are then added
        ' to ZeitErfassung and ZeitCache, so all three time tables end with the same set.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        strSQL = "ALTER Table MontAuftragAzt add BemerkungIntern text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        strSQL = "ALTER Table MontAuftragAzt add fkTaetigkeitenId integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        strSQL = "ALTER Table MontAuftragAzt add AusZeitApp integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        strSQL = "ALTER Table MontAuftragAzt add fkMontJournStdVeredlungId integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        ' Same five columns as MontAuftragAzt, this time on ZeitErfassung in bnMOBZeiterfassung.
        strSQL = "ALTER Table ZeitErfassung add erfasstTyp integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        strSQL = "ALTER Table ZeitErfassung add BemerkungIntern text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        strSQL = "ALTER Table ZeitErfassung add fkTaetigkeitenId integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        strSQL = "ALTER Table ZeitErfassung add AusZeitApp integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        strSQL = "ALTER Table ZeitErfassung add fkMontJournStdVeredlungId integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        ' ZeitCache receives the same five columns; its earlier extensions above stay in place.
        strSQL = "ALTER Table ZeitCache add erfasstTyp integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        strSQL = "ALTER Table ZeitCache add BemerkungIntern text(255)"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        strSQL = "ALTER Table ZeitCache add fkTaetigkeitenId integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        strSQL = "ALTER Table ZeitCache add AusZeitApp integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        strSQL = "ALTER Table ZeitCache add fkMontJournStdVeredlungId integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBZeiterfassung, "")

        ' Wartung Vertrag (teilweise) in Auftragskopfdaten übertragen #2710
        'Erweiterung Wartungsanlagen
        strSQL = "ALTER Table WartungsAnlagen add Kondition integer"
        ' Kondition and Zusatzartikel are added to WartungsAnlagen and WartungsGruppenanlagen,
        ' while WartungsRahmenanlagen receives only Kondition.
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")

        strSQL = "ALTER Table WartungsAnlagen add Zusatzartikel memo"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")

        strSQL = "ALTER Table WartungsGruppenanlagen add Kondition integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")

        strSQL = "ALTER Table WartungsGruppenanlagen add Zusatzartikel memo"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")

        strSQL = "ALTER Table WartungsRahmenanlagen add Kondition integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")

        strSQL = ""
        strTable = ""
        strColumn = ""

        'ADO: Feldnamen von 11 bis 50
        For i As Integer = 11 To 50
            ' Each pass of the 11-to-50 loop, 40 passes in all, builds column names from the
            ' counter: for i = 11 the first statement is "ALTER Table WartungsMessdaten add
            ' MesswertTyp11 text(50)". Five statements per pass give 200 AlterTable calls, all to
            ' bnMOBWartungV2.
            strSQL = "ALTER Table WartungsMessdaten add MesswertTyp" & i.ToString & " text(50)"
            AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")
            strSQL = "ALTER Table WartungsMessdaten add Messwert" & i.ToString & " text(50)"
            AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")
            ' WartungsMessdatenINSERT gets the same MesswertTyp/Messwert pair as
            ' WartungsMessdaten, so the two tables carry the same numbered columns.
            strSQL = "ALTER Table WartungsMessdatenINSERT add MesswertTyp" & i.ToString & " text(50)"
            AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")
            strSQL = "ALTER Table WartungsMessdatenINSERT add Messwert" & i.ToString & " text(50)"
            AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")
            ' WartungsMessdatenArten receives only the MesswertTyp columns, not the Messwert ones.
            strSQL = "ALTER Table WartungsMessdatenArten add MesswertTyp" & i.ToString & " text(50)"
            AlterTable(strSQL, bnMOBDatenbank.bnMOBWartungV2, "")

        Next

        ' AbtNr was added to Bedarfsmeldung as integer near the top; this ALTER COLUMN to Long
        ' must come after that add, since changing a column's type needs the column to exist.
        strSQL = "ALTER Table Bedarfsmeldung ALTER COLUMN AbtNr Long"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBBedarfsmeldung, "")

        ' UnterstatusId is an integer added to all six order-type files.
        strSQL = "ALTER Table MontAuftrag add UnterstatusId integer"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        ' InfoFuerMonteur on MontAuftrag is memo, matching the Regie column of the same name, so
        ' text copied between them is not cut by a length limit.
        strSQL = "ALTER Table MontAuftrag add InfoFuerMonteur memo"
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraege, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasse, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichte, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAuftraegeHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBAufmasseHistory, "")
        AlterTable(strSQL, bnMOBDatenbank.bnMOBTagesberichteHistory, "")

        ' Reached only after every AlterTable call above has returned.
        bResult = True

        ' The caller gets True whenever execution gets this far, whatever the individual
        ' statements did.
        Return bResult

    End Function

End Class
