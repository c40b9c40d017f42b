''' <summary>
''' Abstract base for data classes that hold a table name, a title, a read-only flag, a database IO
''' method and either a SQL Server or an OLE DB connection, all through plain properties. Load, Save
''' and Delete each have an overload that takes an IsAccess flag. Every one of them returns True
''' here without doing anything, so derived classes override them to do the real work. The shared
''' counter mintCount rises with each construction across all derived types. Inheriting
''' MarshalByRefObject lets instances be used by reference across application domains.
''' </summary>
Public MustInherit Class ZENLETECBaseDataClass 'Base data class
    Inherits MarshalByRefObject
#Region "Structure data"
    'Data member variables:
    Private Shared mintCount As Integer

    'Data members for internal connection:
    Private mvarDBWork As System.Data.SqlClient.SqlConnection
    Private mvarACCWork As System.Data.OleDb.OleDbConnection
#End Region

#Region "Public properties and functions"


    'Data members for internal storing data attributes:
    Private mvarTableName As String
    Private mvarDataIOMethod As ZENLETECEnumData.ZENLETECDatabeseIOMethod
    Private mvarTitle As String

    Private mvarIsReadOnly As Boolean

    Public Property IsReadOnly() As Boolean
        Get
            IsReadOnly = mvarIsReadOnly
        End Get
        Set(ByVal Value As Boolean)
            mvarIsReadOnly = Value
        End Set
    End Property

    Public Property ACCWork() As System.Data.OleDb.OleDbConnection
        Get
            ACCWork = mvarACCWork
        End Get
        Set(ByVal Value As System.Data.OleDb.OleDbConnection)
            mvarACCWork = Value
        End Set
    End Property



    Public Property DBWork() As System.Data.SqlClient.SqlConnection
        Get
            DBWork = mvarDBWork
        End Get
        Set(ByVal Value As System.Data.SqlClient.SqlConnection)
            mvarDBWork = Value
        End Set
    End Property

    Public Property DataIOMethod() As ZENLETECEnumData.ZENLETECDatabeseIOMethod
        Get
            DataIOMethod = mvarDataIOMethod
        End Get
        Set(ByVal Value As ZENLETECEnumData.ZENLETECDatabeseIOMethod)
            mvarDataIOMethod = Value
        End Set
    End Property


    Public Property TableName() As String
        Get
            TableName = mvarTableName
        End Get
        Set(ByVal Value As String)
            mvarTableName = Value
        End Set
    End Property


    Public Property Title() As String
        Get
            Title = mvarTitle
        End Get
        Set(ByVal Value As String)
            mvarTitle = Value
        End Set
    End Property


    Public Overridable Function Load() As Boolean
        Load = True
    End Function

    ''' <summary>
    ''' Each IsAccess overload is a separate overridable member, so a derived class must override
    ''' every overload it relies on.
    ''' </summary>
    Public Overridable Function Load(ByRef IsAccess As Boolean) As Boolean
        Load = True
    End Function


    Public Overridable Function Save() As Boolean
        Save = True
    End Function

    Public Overridable Function Save(ByRef IsAccess As Boolean) As Boolean
        Save = True
    End Function


    Public Overridable Function Delete() As Boolean
        Delete = True
    End Function
    Public Overridable Function Delete(ByRef IsAccess As Boolean) As Boolean
        Delete = True
    End Function

#End Region

#Region "Class init and terminate functions"
    Public Sub New()
        ' mintCount is shared and only ever increased, so it counts every instance ever built, not
        ' only the live ones.
        mintCount += 1
    End Sub
#End Region


End Class
