' Holds an in-memory, key-sorted set of BFONhaHang records and fills it from stored procedures
' named after TableName plus a suffix such as "_Load_All". Each loader runs over either the SQL
' Server connection DBWork or the OLE DB connection ACCWork. It reads every row into arrays,
' closes the reader, then builds one record per row and appends it through the key-generating Add.
' Save and Delete pass the work on to each held record, and other methods show the records in a
' ListView, a ComboBox or an input dialog. Most methods catch their own exceptions and show them
' in a message box, so a Boolean result of False is the caller's only sign of failure. Option
' Strict Off lets the loaders index the Object row variable resObj with late binding.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports FentaNor
Imports FentaNor.ZENLETECEnumData
Public Class BFOColNhaHang
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' Records are keyed in sorted key order, so enumeration, GetKey and the Values list all follow
    ''' key order, not insertion order. All keys in one instance must be comparable with each other,
    ''' because SortedList compares every new key with the existing ones.
    ''' </summary>
    Private mCol As New SortedList
    ''' <summary>
    ''' Only stored and returned here; nothing in this class reads it.
    ''' </summary>
    Private mvarIsSaveInput As Boolean
    ''' <summary>
    ''' Copied onto each record a loader builds, but only when it is not Nothing, so a loaded record
    ''' keeps its own default otherwise.
    ''' </summary>
    Private mvarReportFileName As String
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal value As Boolean)
            mvarIsSaveInput = value
        End Set
    End Property
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal value As String)
            mvarReportFileName = value
        End Set
    End Property
    Public Sub Add(ByRef mObj As BFONhaHang)
        Try
            ' The key is one past the highest key, e.g. with keys 0, 1 and 2 held the new key is 3,
            ' also after a Remove.
            Dim nNext As Integer = 0
            ' SortedList keeps keys ascending, so the last key is the highest. CInt requires that
            ' key to be numeric, which holds only while the other Add overloads have not inserted
            ' a non-numeric key.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            ' A duplicate or incomparable key makes SortedList.Add throw. The Catch below then
            ' shows the message, and the record is not added.
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The caller chooses the key. Later calls to the one-argument Add then continue from this key
    ''' if it is the highest.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFONhaHang, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the presence of the Boolean selects this overload, and its value is not read. The key
    ''' is the record's ID, so two records with the same ID cannot both be held.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFONhaHang, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The SQL Server loader does not clear the collection first, so calling it twice holds each
    ''' row twice under different keys. It returns True only when the whole run succeeds. If an
    ''' exception occurs midway, records added before it stay in the collection and the result is
    ''' False.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean
        Try
            Dim cmd As New SqlCommand
            Dim vntData As Object()
            Dim dr As SqlDataReader
            Dim CommandText As String
            Dim mObj As BFONhaHang
            Dim ResultArrayList As New ArrayList
            Dim resObj As Object
            CommandText = Me.TableName & "_Load_All"
            cmd.CommandText = CommandText
            cmd.Connection = Me.DBWork
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            Try
                While dr.Read
                    ' A fresh array is made for each row because the ArrayList stores a reference.
                    ' If one array were reused, every entry would point to the same array and end
                    ' up holding the last row's values.
                    ReDim vntData(dr.FieldCount - 1)
                    dr.GetValues(vntData)
                    ResultArrayList.Add(vntData)
                    vntData = Nothing
                End While
            Finally
                ' The reader is closed even when a read fails, and all objects are built only
                ' after it is closed. This means no record is created while the connection still
                ' has an open reader.
                dr.Close()
            End Try
            For Each resObj In ResultArrayList
                mObj = New BFONhaHang
                mObj.DBWork = Me.DBWork
                mObj.TableName = Me.TableName
                mObj.DataIOMethod = Me.DataIOMethod
                mObj.Title = Me.Title
                If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
                ' The result set must have at least eight columns in this order: ID, Parent, Ma,
                ' Ten, SoBan, SoNguoi, DacDiem, GhiChu. DBNull becomes 0 for numeric fields and an
                ' empty string for text fields. IIf evaluates both branches, which is harmless
                ' here because neither has side effects.
                mObj.ID = IIf(IsDBNull(resObj(0)) = False, resObj(0), 0)
                mObj.Parent = IIf(IsDBNull(resObj(1)) = False, resObj(1), 0)
                mObj.Ma = IIf(IsDBNull(resObj(2)) = False, resObj(2), "")
                mObj.Ten = IIf(IsDBNull(resObj(3)) = False, resObj(3), "")
                mObj.SoBan = IIf(IsDBNull(resObj(4)) = False, resObj(4), 0)
                mObj.SoNguoi = IIf(IsDBNull(resObj(5)) = False, resObj(5), 0)
                mObj.DacDiem = IIf(IsDBNull(resObj(6)) = False, resObj(6), "")
                mObj.GhiChu = IIf(IsDBNull(resObj(7)) = False, resObj(7), "")
                ' The one-argument Add numbers the records. For example, three rows loaded into an
                ' empty collection get keys 0, 1 and 2.
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadAll = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' This is the OLE DB variant of LoadAll over ACCWork. The IsAccess value is never read;
    ''' passing any Boolean selects this overload. Row handling is the same as in the SQL Server
    ''' version, except that records receive ACCWork instead of DBWork.
    ''' </summary>
    Public Overloads Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim cmd As New OleDbCommand
            Dim vntData As Object()
            Dim dr As OleDbDataReader
            Dim CommandText As String
            Dim mObj As BFONhaHang
            Dim resObj As Object
            Dim ResultArrayList As New ArrayList

            CommandText = Me.TableName & "_Load_All"
            cmd.CommandText = CommandText
            cmd.Connection = Me.ACCWork
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            Try
                While dr.Read
                    ReDim vntData(dr.FieldCount - 1)
                    dr.GetValues(vntData)
                    ResultArrayList.Add(vntData)
                    vntData = Nothing
                End While
            Finally
                dr.Close()
            End Try
            For Each resObj In ResultArrayList
                mObj = New BFONhaHang

                mObj.ACCWork = Me.ACCWork
                mObj.TableName = Me.TableName
                mObj.DataIOMethod = Me.DataIOMethod
                mObj.Title = Me.Title
                If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
                mObj.ID = IIf(IsDBNull(resObj(0)) = False, resObj(0), 0)
                mObj.Parent = IIf(IsDBNull(resObj(1)) = False, resObj(1), 0)
                mObj.Ma = IIf(IsDBNull(resObj(2)) = False, resObj(2), "")
                mObj.Ten = IIf(IsDBNull(resObj(3)) = False, resObj(3), "")
                mObj.SoBan = IIf(IsDBNull(resObj(4)) = False, resObj(4), 0)
                mObj.SoNguoi = IIf(IsDBNull(resObj(5)) = False, resObj(5), 0)
                mObj.DacDiem = IIf(IsDBNull(resObj(6)) = False, resObj(6), "")
                mObj.GhiChu = IIf(IsDBNull(resObj(7)) = False, resObj(7), "")
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadAll = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Scans only the records already held and runs no query. The result is a new collection,
    ''' created with the default constructor, holding the same record objects under fresh keys
    ''' starting at 0. Changing a record through the result therefore changes it here too. If
    ''' nothing matches, the result is an empty collection.
    ''' </summary>
    Function FindAllChildrent(ByRef ParentID As Integer) As BFOColNhaHang
        Try
            FindAllChildrent = New BFOColNhaHang
            For Each mObj As BFONhaHang In mCol.Values
                If mObj.Parent = ParentID Then
                    FindAllChildrent.Add(mObj)
                End If
            Next
            FindAllChildrent = FindAllChildrent
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            ' Unlike most handlers here, this one shows the full exception text, including the
            ' stack trace, rather than only the message.
            nErr = MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overloads Function LoadByParent(ByRef Parent As Integer) As Boolean
        Try
            Dim cmd As New SqlCommand
            Dim vntData As Object()
            Dim dr As SqlDataReader
            Dim CommandText As String
            Dim mObj As BFONhaHang
            Dim ResultArrayList As New ArrayList
            Dim resObj As Object
            CommandText = Me.TableName & "_Load_ByParent"
            cmd.CommandText = CommandText
            cmd.Connection = Me.DBWork
            ' AddWithValue infers the parameter type from the Integer argument.
            cmd.Parameters.AddWithValue("@mvarParent", Parent)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            Try
                While dr.Read
                    ReDim vntData(dr.FieldCount - 1)
                    dr.GetValues(vntData)
                    ResultArrayList.Add(vntData)
                    vntData = Nothing
                End While
            Finally
                dr.Close()
            End Try
            For Each resObj In ResultArrayList
                mObj = New BFONhaHang
                mObj.DBWork = Me.DBWork
                mObj.Title = Me.Title
                mObj.TableName = Me.TableName
                mObj.DataIOMethod = Me.DataIOMethod
                If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
                mObj.ID = IIf(IsDBNull(resObj(0)) = False, resObj(0), 0)
                mObj.Parent = IIf(IsDBNull(resObj(1)) = False, resObj(1), 0)
                mObj.Ma = IIf(IsDBNull(resObj(2)) = False, resObj(2), "")
                mObj.Ten = IIf(IsDBNull(resObj(3)) = False, resObj(3), "")
                mObj.SoBan = IIf(IsDBNull(resObj(4)) = False, resObj(4), 0)
                mObj.SoNguoi = IIf(IsDBNull(resObj(5)) = False, resObj(5), 0)
                mObj.DacDiem = IIf(IsDBNull(resObj(6)) = False, resObj(6), "")
                mObj.GhiChu = IIf(IsDBNull(resObj(7)) = False, resObj(7), "")
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadByParent = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' This is the OLE DB variant over ACCWork; IsAccess only selects the overload. OLE DB
    ''' parameters are matched by position, so the parameter's name matters less than its order.
    ''' </summary>
    Public Overloads Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Try
            Dim cmd As New OleDbCommand
            Dim vntData As Object()
            Dim dr As OleDbDataReader
            Dim CommandText As String
            Dim mObj As BFONhaHang
            Dim resObj As Object
            Dim ResultArrayList As New ArrayList

            CommandText = Me.TableName & "_Load_ByParent"
            cmd.CommandText = CommandText
            cmd.Connection = Me.ACCWork
            cmd.Parameters.AddWithValue("@mvarParent", Parent)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            Try
                While dr.Read
                    ReDim vntData(dr.FieldCount - 1)
                    dr.GetValues(vntData)
                    ResultArrayList.Add(vntData)
                    vntData = Nothing
                End While
            Finally
                dr.Close()
            End Try
            For Each resObj In ResultArrayList
                mObj = New BFONhaHang
                mObj.ACCWork = Me.ACCWork
                mObj.Title = Me.Title
                mObj.TableName = Me.TableName
                mObj.DataIOMethod = Me.DataIOMethod
                If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
                mObj.ID = IIf(IsDBNull(resObj(0)) = False, resObj(0), 0)
                mObj.Parent = IIf(IsDBNull(resObj(1)) = False, resObj(1), 0)
                mObj.Ma = IIf(IsDBNull(resObj(2)) = False, resObj(2), "")
                mObj.Ten = IIf(IsDBNull(resObj(3)) = False, resObj(3), "")
                mObj.SoBan = IIf(IsDBNull(resObj(4)) = False, resObj(4), 0)
                mObj.SoNguoi = IIf(IsDBNull(resObj(5)) = False, resObj(5), 0)
                mObj.DacDiem = IIf(IsDBNull(resObj(6)) = False, resObj(6), "")
                mObj.GhiChu = IIf(IsDBNull(resObj(7)) = False, resObj(7), "")
                Me.Add(mObj)
                mObj = Nothing
            Next

            LoadByParent = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Passes Ma unchanged to "_Load_ByMa". Any rows returned are appended, so more than one record
    ''' can come back if the procedure returns several.
    ''' </summary>
    Public Overloads Function LoadByMa(ByRef Ma As String) As Boolean
        Try
            Dim cmd As New SqlCommand
            Dim vntData As Object()
            Dim dr As SqlDataReader
            Dim CommandText As String
            Dim mObj As BFONhaHang
            Dim ResultArrayList As New ArrayList
            Dim resObj As Object
            CommandText = Me.TableName & "_Load_ByMa"
            cmd.CommandText = CommandText
            cmd.Connection = Me.DBWork
            cmd.Parameters.AddWithValue("@mvarMa", Ma)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            Try
                While dr.Read
                    ReDim vntData(dr.FieldCount - 1)
                    dr.GetValues(vntData)
                    ResultArrayList.Add(vntData)
                    vntData = Nothing
                End While
            Finally
                dr.Close()
            End Try
            For Each resObj In ResultArrayList
                mObj = New BFONhaHang
                mObj.DBWork = Me.DBWork
                mObj.Title = Me.Title
                mObj.TableName = Me.TableName
                mObj.DataIOMethod = Me.DataIOMethod
                If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
                mObj.ID = IIf(IsDBNull(resObj(0)) = False, resObj(0), 0)
                mObj.Parent = IIf(IsDBNull(resObj(1)) = False, resObj(1), 0)
                mObj.Ma = IIf(IsDBNull(resObj(2)) = False, resObj(2), "")
                mObj.Ten = IIf(IsDBNull(resObj(3)) = False, resObj(3), "")
                mObj.SoBan = IIf(IsDBNull(resObj(4)) = False, resObj(4), 0)
                mObj.SoNguoi = IIf(IsDBNull(resObj(5)) = False, resObj(5), 0)
                mObj.DacDiem = IIf(IsDBNull(resObj(6)) = False, resObj(6), "")
                mObj.GhiChu = IIf(IsDBNull(resObj(7)) = False, resObj(7), "")
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadByMa = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' This is the OLE DB variant of LoadByMa over ACCWork, and its Boolean value is not read.
    ''' </summary>
    Public Overloads Function LoadByMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Try
            Dim cmd As New OleDbCommand
            Dim vntData As Object()
            Dim dr As OleDbDataReader
            Dim resObj As Object
            Dim CommandText As String
            Dim mObj As BFONhaHang
            Dim ResultArrayList As New ArrayList

            CommandText = Me.TableName & "_Load_ByMa"
            cmd.CommandText = CommandText
            cmd.Connection = Me.ACCWork
            cmd.Parameters.AddWithValue("@mvarMa", Ma)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            Try
                While dr.Read
                    ReDim vntData(dr.FieldCount - 1)
                    dr.GetValues(vntData)
                    ResultArrayList.Add(vntData)
                    vntData = Nothing
                End While
            Finally
                dr.Close()
            End Try
            For Each resObj In ResultArrayList
                mObj = New BFONhaHang

                mObj.ACCWork = Me.ACCWork
                mObj.Title = Me.Title
                mObj.TableName = Me.TableName
                mObj.DataIOMethod = Me.DataIOMethod
                If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
                mObj.ID = IIf(IsDBNull(resObj(0)) = False, resObj(0), 0)
                mObj.Parent = IIf(IsDBNull(resObj(1)) = False, resObj(1), 0)
                mObj.Ma = IIf(IsDBNull(resObj(2)) = False, resObj(2), "")
                mObj.Ten = IIf(IsDBNull(resObj(3)) = False, resObj(3), "")
                mObj.SoBan = IIf(IsDBNull(resObj(4)) = False, resObj(4), 0)
                mObj.SoNguoi = IIf(IsDBNull(resObj(5)) = False, resObj(5), 0)
                mObj.DacDiem = IIf(IsDBNull(resObj(6)) = False, resObj(6), "")
                mObj.GhiChu = IIf(IsDBNull(resObj(7)) = False, resObj(7), "")
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadByMa = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Uses the separate "_Load_LikeMa" procedure. How Ma is matched is decided by that procedure,
    ''' not by this code.
    ''' </summary>
    Public Overloads Function LoadLikeMa(ByRef Ma As String) As Boolean
        Try
            Dim cmd As New SqlCommand
            Dim vntData As Object()
            Dim dr As SqlDataReader
            Dim resObj As Object
            Dim CommandText As String
            Dim mObj As BFONhaHang
            Dim ResultArrayList As New ArrayList
            CommandText = Me.TableName & "_Load_LikeMa"
            cmd.CommandText = CommandText
            cmd.Connection = Me.DBWork
            cmd.Parameters.AddWithValue("@mvarMa", Ma)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            Try
                While dr.Read
                    ReDim vntData(dr.FieldCount - 1)
                    dr.GetValues(vntData)
                    ResultArrayList.Add(vntData)
                    vntData = Nothing
                End While
            Finally
                dr.Close()
            End Try
            For Each resObj In ResultArrayList
                mObj = New BFONhaHang
                mObj.DBWork = Me.DBWork
                mObj.Title = Me.Title
                mObj.TableName = Me.TableName
                mObj.DataIOMethod = Me.DataIOMethod
                If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
                mObj.ID = IIf(IsDBNull(resObj(0)) = False, resObj(0), 0)
                mObj.Parent = IIf(IsDBNull(resObj(1)) = False, resObj(1), 0)
                mObj.Ma = IIf(IsDBNull(resObj(2)) = False, resObj(2), "")
                mObj.Ten = IIf(IsDBNull(resObj(3)) = False, resObj(3), "")
                mObj.SoBan = IIf(IsDBNull(resObj(4)) = False, resObj(4), 0)
                mObj.SoNguoi = IIf(IsDBNull(resObj(5)) = False, resObj(5), 0)
                mObj.DacDiem = IIf(IsDBNull(resObj(6)) = False, resObj(6), "")
                mObj.GhiChu = IIf(IsDBNull(resObj(7)) = False, resObj(7), "")
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadLikeMa = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' This is the OLE DB variant of LoadLikeMa over ACCWork, and its Boolean value is not read.
    ''' </summary>
    Public Overloads Function LoadLikeMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Try
            Dim cmd As New OleDbCommand
            Dim vntData As Object()
            Dim dr As OleDbDataReader
            Dim CommandText As String
            Dim mObj As BFONhaHang
            Dim resObj As Object
            Dim ResultArrayList As New ArrayList
            CommandText = Me.TableName & "_Load_LikeMa"
            cmd.CommandText = CommandText
            cmd.Connection = Me.ACCWork
            cmd.Parameters.AddWithValue("@mvarMa", Ma)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            Try
                While dr.Read
                    ReDim vntData(dr.FieldCount - 1)
                    dr.GetValues(vntData)
                    ResultArrayList.Add(vntData)
                    vntData = Nothing
                End While
            Finally
                dr.Close()
            End Try
            For Each resObj In ResultArrayList
                mObj = New BFONhaHang
                mObj.ACCWork = Me.ACCWork
                mObj.Title = Me.Title
                mObj.TableName = Me.TableName
                mObj.DataIOMethod = Me.DataIOMethod
                If Not Me.ReportFileName Is Nothing Then mObj.ReportFileName = Me.ReportFileName
                mObj.ID = IIf(IsDBNull(resObj(0)) = False, resObj(0), 0)
                mObj.Parent = IIf(IsDBNull(resObj(1)) = False, resObj(1), 0)
                mObj.Ma = IIf(IsDBNull(resObj(2)) = False, resObj(2), "")
                mObj.Ten = IIf(IsDBNull(resObj(3)) = False, resObj(3), "")
                mObj.SoBan = IIf(IsDBNull(resObj(4)) = False, resObj(4), 0)
                mObj.SoNguoi = IIf(IsDBNull(resObj(5)) = False, resObj(5), 0)
                mObj.DacDiem = IIf(IsDBNull(resObj(6)) = False, resObj(6), "")
                mObj.GhiChu = IIf(IsDBNull(resObj(7)) = False, resObj(7), "")
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadLikeMa = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Each record is deleted through the overload that matches its own DataIOMethod. A record with
    ''' any other method is not deleted from the database, but RemoveAll still drops it from the
    ''' collection.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim mObj As BFONhaHang
            For Each mObj In mCol.Values
                If mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            Next
            ' Clearing happens only after the loop, because changing a SortedList while
            ' enumerating its Values throws. If any record's Delete throws first, nothing is
            ' removed from the collection.
            Me.RemoveAll()
            Delete = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Uses the same per-record dispatch as Delete, and every record stays in the collection
    ''' afterwards. It stops at the first exception, so records after it in key order are not saved.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim mObj As BFONhaHang
            For Each mObj In mCol.Values
                If mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            Next
            Save = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Looks up by key. SortedList returns Nothing for a key it does not hold, so a missing key
    ''' gives Nothing rather than an exception.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFONhaHang
        Get
            Try
                Item = CType(mCol(vntIndexKey), BFONhaHang)
            Catch ex As Exception
                Dim nErr As New MsgBoxResult
                nErr = MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' An Integer argument selects this overload, but mCol(nPos) is still a lookup by key, not by
    ''' position. For example, after keys 0, 1 and 2 lose key 1, Item(2) returns the record under
    ''' key 2, which now sits at position 1.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFONhaHang
        Get
            Try
                Item = CType(mCol(nPos), BFONhaHang)
            Catch ex As Exception
                Dim nErr As New MsgBoxResult
                nErr = MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property


    ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property
    ''' <summary>
    ''' Enumerates the values in key order. Changing the collection during a For Each over it
    ''' throws.
    ''' </summary>
    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function
    Public Sub Remove(ByRef mObj As BFONhaHang)
        ' IndexOfValue compares records by Equals and removes only the first match. A record that
        ' is not held leaves the collection unchanged.
        Dim nIndex As Integer = mCol.IndexOfValue(mObj)
        If nIndex >= 0 Then mCol.RemoveAt(nIndex)
    End Sub

    Public Sub Remove(ByRef Key As Object)
        Try
            ' SortedList.Remove with a key it does not hold changes nothing and does not throw. A
            ' Nothing key throws and is reported by the Catch.
            mCol.Remove(Key)
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub New()
        Me.TableName = "DMUC_FONhaHang"
    End Sub
    ''' <summary>
    ''' The second assignment replaces the default table name, so the stored-procedure prefix comes
    ''' from Table.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        Me.TableName = "DMUC_FONhaHang"
        Me.TableName = Table
    End Sub
    ''' <summary>
    ''' Opens frmNhaHang modally with this collection and a new blank record built for the same
    ''' table. The result is True only when the dialog closes with OK. Whether the record is saved
    ''' or added to this collection depends on the form, which receives both the collection and the
    ''' IsSaveInput flag.
    ''' </summary>
    Public Function InputData(Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
        Dim frm As New frmNhaHang
        Try
            With frm
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = Me
                .mObject = New BFONhaHang(Me.TableName)
                ' The record is linked to the form's controls before PrepareControls and
                ' ShowObject run, so that ShowObject has controls to fill.
                .mObject.SetControlToObject(frm)
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .PrepareControls()
                .mObject.ShowObject()
                .ShowDialog()
                If .DialogResult = DialogResult.OK Then
                    .InputData = True
                Else
                    .InputData = False
                End If
            End With
            InputData = frm.InputData
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' An exception returns False even if the dialog had already closed with OK.
            Return False
        End Try
    End Function
    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Clearing the sorter keeps rows in the order they are added, so the "Add New..." row
        ' stays above the records. The following lines do not check Lv for Nothing.
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing
        If AddItem = True Then
            Dim lvItem As New ListViewItem
            Dim lvColumns, I As Integer
            lvItem.Text = "Add New..."
            ' The tag marks this row as the "Add New..." entry, so handlers can tell it apart from
            ' record rows.
            lvItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(lvItem)
            lvColumns = Lv.Columns.Count
            ' Adds one empty subitem per column. For example, with four columns the row gains four
            ' blank subitems after its text.
            For I = 1 To lvColumns
                lvItem.SubItems.Add("")
            Next
            lvItem.Font = New Drawing.Font(lvItem.Font, lvItem.Font.Style Or Drawing.FontStyle.Bold)
        End If
        Dim MObj As BFONhaHang
        ' Existing ListView items are not cleared. Each record adds its own row, in key order.
        For Each MObj In mCol.Values
            MObj.ShowToListView(Lv)
        Next
        ShowToListView = True
    End Function

    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            ' Items are cleared first, so repeated calls do not duplicate entries. The records
            ' themselves become the items, and unless DisplayMember is set, each item's text comes
            ' from the record's ToString.
            cbShow.Items.Clear()
            For Each MObj As BFONhaHang In mCol.Values
                cbShow.Items.Add(MObj)
                ' Only the loop variable is cleared; the record stays in both the ComboBox and the
                ' collection.
                MObj = Nothing
            Next
            ShowToComboBox = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Sub RemoveAll()
        ' Only the in-memory list is emptied, and no database call is made. The next key from the
        ' one-argument Add restarts at 0.
        Me.mCol.Clear()
    End Sub

    ''' <summary>
    ''' Passes IsAccess straight to each record's Save, unlike the parameterless Save, which chooses
    ''' by each record's DataIOMethod. Records stay in the collection.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each mDeptObject As BFONhaHang In Me
                mDeptObject.Save(IsAccess)
            Next
            Save = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            ' The values are copied into an ArrayList first, so Remove inside the loop does not
            ' change the list being enumerated. Each record is removed right after its own Delete.
            ' If a Delete throws, earlier records are already gone from the collection and later
            ' ones remain.
            For Each mDeptObject As BFONhaHang In New ArrayList(mCol.Values)
                mDeptObject.Delete(IsAccess)
                Me.Remove(mDeptObject)
            Next
            Delete = True
        Catch ex As Exception
            Dim nErr As New MsgBoxResult
            nErr = MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
