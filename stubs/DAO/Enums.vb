' Stand-in for the DAO 3.6 type library (COM, not available here): DAO's enumerations, with DAO's own values.
Namespace DAO

    Public Enum RecordsetTypeEnum
        dbOpenTable = 1
        dbOpenDynaset = 2
        dbOpenSnapshot = 4
        dbOpenForwardOnly = 8
        dbOpenDynamic = 16
    End Enum

    Public Enum RecordsetOptionEnum
        dbDenyWrite = 1
        dbDenyRead = 2
        dbReadOnly = 4
        dbAppendOnly = 8
        dbInconsistent = 16
        dbConsistent = 32
        dbSQLPassThrough = 64
        dbFailOnError = 128
        dbForwardOnly = 256
        dbSeeChanges = 512
        dbRunAsync = 1024
        dbExecDirect = 2048
    End Enum

    Public Enum DataTypeEnum
        dbBoolean = 1
        dbByte = 2
        dbInteger = 3
        dbLong = 4
        dbCurrency = 5
        dbSingle = 6
        dbDouble = 7
        dbDate = 8
        dbBinary = 9
        dbText = 10
        dbLongBinary = 11
        dbMemo = 12
        dbGUID = 15
        dbBigInt = 16
        dbVarBinary = 17
        dbChar = 18
        dbNumeric = 19
        dbDecimal = 20
        dbFloat = 21
        dbTime = 22
        dbTimeStamp = 23
    End Enum

    Public Enum FieldAttributeEnum
        dbFixedField = 1
        dbVariableField = 2
        dbAutoIncrField = 16
        dbUpdatableField = 32
        dbSystemField = 8192
        dbHyperlinkField = 32768
        dbDescending = 1
    End Enum

    ''' <summary>
    ''' DBEngine.OpenDatabase here ignores its second argument, so these values prompt for nothing;
    ''' DAO can show the ODBC driver's dialog.
    ''' </summary>
    Public Enum DriverPromptEnum
        dbDriverPrompt = 2
        dbDriverNoPrompt = 1
        dbDriverComplete = 0
        dbDriverCompleteRequired = 3
    End Enum

End Namespace
