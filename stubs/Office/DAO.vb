' Stand-in for the DAO type library: the enums and the Database.Properties member that the
' add-in's typed code uses. Nothing here implements them: Access has no stand-in database.
Namespace dao

    Public Enum DataTypeEnum
        dbText = 10
    End Enum

    Public Enum TableDefAttributeEnum
        dbSystemObject = -2147483646
    End Enum

    Public Interface [Property]
        Property Value() As Object
    End Interface

    Public Interface Properties
        Default ReadOnly Property Item(ByVal Index As Object) As [Property]
    End Interface

    Public Interface Database
        ReadOnly Property Properties() As Properties
    End Interface

End Namespace
