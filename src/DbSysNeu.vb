' Sets up the system database file TASSYS.MDB in the folder read from the private INI key SysDir,
' using Utilities helpers to add fields and one index. Each DbNeuAddField call gets the database
' path, the table name, the field name, a DAO data type, a size, DAO field attributes and a last
' value that is always 0 here. Calls for one table are grouped together, and a table's fields are
' added in the order listed. Three tables are defined: Fehler, Interface_Stammdaten and
' Interface_Feld.
Option Strict Off
Option Explicit On
Module DbSysNeu
	
	Sub NeueSystemDatenbankErstellen()
		
		Dim DatenbankPfad As String
		
        ' SysDir is joined to the file name with no separator, so it must end in a backslash; the
        ' default gives "Z:\DRANOVAN\TASSYS.MDB".
        DatenbankPfad = Utilities.PrivIniLesen("SysDir", "Z:\DRANOVAN\", "") & "TASSYS.MDB"
		
		' The wait cursor stays on for the whole run of helper calls and is set back to the
		' default at the end.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
        ' Nr is the only field in the routine added with dbAutoIncrField, so Fehler rows get their
        ' numbers from the database. A size of 0 is passed for every non-text type.
        Utilities.DbNeuAddField(DatenbankPfad, "Fehler", "Nr", DAO.DataTypeEnum.dbLong, 0, DAO.FieldAttributeEnum.dbAutoIncrField, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Fehler", "Datum", DAO.DataTypeEnum.dbDate, 0, 0, 0)
        ' For dbText the size argument is the text length: 1 here, 30 for
        ' Interface_Stammdaten.Name, and 50 for the longer Interface_Feld texts.
        Utilities.DbNeuAddField(DatenbankPfad, "Fehler", "Fehler_Art", DAO.DataTypeEnum.dbText, 1, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Fehler", "Fehler_Nummer", DAO.DataTypeEnum.dbLong, 0, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Fehler", "Meldung", DAO.DataTypeEnum.dbMemo, 0, 0, 0)
        ' Nr is already added above and this index refers to it, so the index call must stay after
        ' the field call. It is the only index created in this routine.
        Utilities.DbNeuAddIndex(DatenbankPfad, "Fehler", "Fehler_Index", "Nr", True, True)

        ' Unlike Fehler.Nr, this Nr is a plain Long with no auto-increment and no index, so
        ' whatever writes the rows has to supply its value.
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Stammdaten", "Nr", DAO.DataTypeEnum.dbLong, 0, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Stammdaten", "Name", DAO.DataTypeEnum.dbText, 30, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Stammdaten", "Type", DAO.DataTypeEnum.dbInteger, 0, 0, 0)

        ' Source start, length and type are stored as Long, while the target type is an Integer,
        ' like Interface_Stammdaten.Type.
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Nr", DAO.DataTypeEnum.dbLong, 0, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Zeile", DAO.DataTypeEnum.dbInteger, 0, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Quell_Feld", DAO.DataTypeEnum.dbText, 50, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Quell_Start", DAO.DataTypeEnum.dbLong, 0, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Quell_Laenge", DAO.DataTypeEnum.dbLong, 0, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Quell_Type", DAO.DataTypeEnum.dbLong, 0, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Ziel_Tabelle", DAO.DataTypeEnum.dbText, 50, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Ziel_Feld", DAO.DataTypeEnum.dbText, 50, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Ziel_Type", DAO.DataTypeEnum.dbInteger, 0, 0, 0)
        ' Normalisieren and Ziel_Key are single-character text fields, the same as Fehler_Art.
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Normalisieren", DAO.DataTypeEnum.dbText, 1, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Norm_Tabelle", DAO.DataTypeEnum.dbText, 50, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Norm_Feld", DAO.DataTypeEnum.dbText, 50, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Ziel_Key", DAO.DataTypeEnum.dbText, 1, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Norm_Key", DAO.DataTypeEnum.dbText, 50, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Quell_Inhalt", DAO.DataTypeEnum.dbText, 50, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Beginn_Bedingung", DAO.DataTypeEnum.dbText, 50, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Ende_Bedingung", DAO.DataTypeEnum.dbText, 50, 0, 0)
        Utilities.DbNeuAddField(DatenbankPfad, "Interface_Feld", "Norm_Unique", DAO.DataTypeEnum.dbText, 50, 0, 0)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
End Module
