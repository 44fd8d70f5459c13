Namespace ea.lj
    ''' <summary>The backend a DatabaseConnector serves; the values are those it compares serverType with.</summary>
    Friend Enum ConnectionKind
        SQLServer = 1
        MySql = 2
        Acess = 3
    End Enum
End Namespace
