' Keeps a sorted, keyed set of key-card log records and moves them between that set and a
' database, either SQL Server through DBWork or Access through ACCWork. The LoadAll and
' LoadByParent pairs run a stored procedure named from TableName and buffer every row, then close
' the reader. Each row then becomes a record through the matching GetObject overload and is
' appended with the one-argument Add. Each built record, and its user, receives this collection's
' connection, table names, DataIOMethod and Title, so those must be set before loading. Save and
' Delete walk the held records and call each record's own Save or Delete. Most methods catch
' errors and show them in a message box, returning False or Nothing instead of throwing.
Imports BNH_SECURYTY05
Imports System.Windows.Forms
Public Class DATA_FOLogKeyCard_COLL
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable
    ''' <summary>
    ''' Every record lives here, ordered ascending by whatever key the chosen Add overload used;
    ''' enumeration, the positional Item and FindByID all follow that order. Keys must be comparable
    ''' with each other, so mixing key types such as integers and strings makes SortedList throw on
    ''' Add.
    ''' </summary>
    Private mCol As New SortedList
    Dim mvarIsSaveInput As Boolean
    Public Property IsSaveInput() As Boolean
        Get
            IsSaveInput = mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    Dim mvarNguoiDung As BSNguoiDung
    Public Property NguoiDung() As BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property
    ''' <summary>
    ''' When set, this is copied onto every record GetObject builds; when Nothing, records keep
    ''' their own value.
    ''' </summary>
    Dim mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    ''' <summary>
    ''' When set, this replaces the table name of each record's user before that user is loaded;
    ''' when Nothing, the user keeps its own table name.
    ''' </summary>
    Dim mvarTableNameNguoiDung As String
    Public Property TableNameNguoiDung() As String
        Get
            TableNameNguoiDung = mvarTableNameNguoiDung
        End Get
        Set(ByVal Value As String)
            mvarTableNameNguoiDung = Value
        End Set
    End Property

    ' ham
    Public Sub Add(ByRef mObj As DATA_FOLogKeyCard_CLS)
        Try
            ' Keys the record by its Count value. Every loader uses this overload, so two rows
            ' with the same Count collide: SortedList throws on the duplicate, the message box
            ' shows, and that record is left out while loading goes on.
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As DATA_FOLogKeyCard_CLS, _
                ByRef ColCount As Integer)
        Try
            ' The key is one past the highest key, e.g. with keys 0, 1, 2 held the new key is 3,
            ' also after a Remove.
            Dim nNext As Integer = 0
            ' Because the list is sorted, the last key is the highest; CInt throws if that key is
            ' not numeric, which ends in the message box. ColCount is not read.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As DATA_FOLogKeyCard_CLS, _
        ByRef Key As Object)
        Try
            ' Key is used as given; a duplicate or Nothing key throws inside SortedList and is
            ' only reported.
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The KeyID flag is not read; it only selects this overload, which keys the record by its
    ''' database ID, so a record added this way is removed again with Remove(obj, True).
    ''' </summary>
    Public Sub Add(ByRef mObj As DATA_FOLogKeyCard_CLS, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Maps one Access row by position, so columns 0 to 12 must come in the order the procedure
    ''' returns them. DBNull becomes 0, "" or 1/1/1900. Unlike the SQL mapping, it reads no IsCopyKey or
    ''' RoomPass and loads the user even when the user ID is 0.
    ''' </summary>
    Private Function GetObject(ByRef mObj As DATA_FOLogKeyCard_CLS, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            ' A fresh record is created on each call and handed back through the ByRef mObj; the
            ' IsAccess flag only selects this overload.
            mObj = New DATA_FOLogKeyCard_CLS
            mObj.ACCWork = ACCWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            If ReportFileName Is Nothing = False Then
                mObj.ReportFileName = ReportFileName
            End If
            mObj.ID = IIf(IsDBNull(mRow(0)) = False, mRow(0), 0)
            mObj.Parent = IIf(IsDBNull(mRow(1)) = False, mRow(1), 0)
            mObj.InHouse = IIf(IsDBNull(mRow(2)) = False, mRow(2), 0)
            mObj.CardNo = IIf(IsDBNull(mRow(3)) = False, mRow(3), 0)
            mObj.SoPhong = IIf(IsDBNull(mRow(4)) = False, mRow(4), "")
            mObj.DateIn = IIf(IsDBNull(mRow(5)) = False, mRow(5), #1/1/1900#)
            mObj.DateOut = IIf(IsDBNull(mRow(6)) = False, mRow(6), #1/1/1900#)
            mObj.TGTN = IIf(IsDBNull(mRow(7)) = False, mRow(7), #1/1/1900#)
            mObj.NguoiDung.ID = IIf(IsDBNull(mRow(8)) = False, mRow(8), 0)
            mObj.CapDo = IIf(IsDBNull(mRow(9)) = False, mRow(9), 0)
            mObj.GhiChu = IIf(IsDBNull(mRow(10)) = False, mRow(10), "")
            mObj.GuestName = IIf(IsDBNull(mRow(11)) = False, mRow(11), "")
            mObj.UserName = IIf(IsDBNull(mRow(12)) = False, mRow(12), "")
            ' Quan ly nguoi dung
            mObj.NguoiDung.ACCWork = ACCWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            If TableNameNguoiDung Is Nothing = False Then
                mObj.NguoiDung.TableName = TableNameNguoiDung
            End If
            mObj.NguoiDung.Load(True)
            ' Stays False when any step throws, and the loaders stop on False.
            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Maps a SQL Server row of 15 columns by position: the same first 13 as the Access overload,
    ''' plus IsCopyKey at 13 and RoomPass at 14. A row with fewer columns makes mRow(13) throw, so
    ''' the error is shown and False returned.
    ''' </summary>
    Private Function GetObject(ByRef mObj As DATA_FOLogKeyCard_CLS, ByRef mRow As Object) As Boolean
        Try
            mObj = New DATA_FOLogKeyCard_CLS
            mObj.DBWork = DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            If ReportFileName Is Nothing = False Then
                mObj.ReportFileName = ReportFileName
            End If
            mObj.ID = IIf(IsDBNull(mRow(0)) = False, mRow(0), 0)
            mObj.Parent = IIf(IsDBNull(mRow(1)) = False, mRow(1), 0)
            mObj.InHouse = IIf(IsDBNull(mRow(2)) = False, mRow(2), 0)
            mObj.CardNo = IIf(IsDBNull(mRow(3)) = False, mRow(3), 0)
            mObj.SoPhong = IIf(IsDBNull(mRow(4)) = False, mRow(4), "")
            mObj.DateIn = IIf(IsDBNull(mRow(5)) = False, mRow(5), #1/1/1900#)
            mObj.DateOut = IIf(IsDBNull(mRow(6)) = False, mRow(6), #1/1/1900#)
            mObj.TGTN = IIf(IsDBNull(mRow(7)) = False, mRow(7), #1/1/1900#)
            mObj.NguoiDung.ID = IIf(IsDBNull(mRow(8)) = False, mRow(8), 0)
            mObj.CapDo = IIf(IsDBNull(mRow(9)) = False, mRow(9), 0)
            mObj.GhiChu = IIf(IsDBNull(mRow(10)) = False, mRow(10), "")
            mObj.GuestName = IIf(IsDBNull(mRow(11)) = False, mRow(11), "")
            mObj.UserName = IIf(IsDBNull(mRow(12)) = False, mRow(12), "")
            mObj.IsCopyKey = IIf(IsDBNull(mRow(13)) = False, mRow(13), 0)
            mObj.RoomPass = IIf(IsDBNull(mRow(14)) = False, mRow(14), "")
            ' Quan ly nguoi dung
            mObj.NguoiDung.DBWork = DBWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            If TableNameNguoiDung Is Nothing = False Then
                mObj.NguoiDung.TableName = TableNameNguoiDung
            End If
            ' Users with ID 0 or below, including a DBNull mapped to 0 above, are not loaded and
            ' keep only that ID.
            If mObj.NguoiDung.ID > 0 Then
                mObj.NguoiDung.Load()
            End If
            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Runs &lt;TableName&gt;_Load_All on DBWork and appends every row without clearing the
    ''' collection first, so records already held stay and new ones are added beside them. prg is
    ''' late-bound and needs Maximum and Value members, like a progress bar; it advances one step
    ''' per record and is reset to 0 at the end.
    ''' </summary>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Dim cm As New SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader = Nothing
        Try
            ' Procedure names are the table name plus a suffix, e.g. "DATA_FOLogKeyCard_Load_All"
            ' for the default table.
            cm.CommandText = Me.TableName & "_Load_All"
            cm.Connection = DBWork
            cm.CommandType = CommandType.StoredProcedure
            dr = cm.ExecuteReader
            Dim arrAllData As New ArrayList
            Dim AllData() As Object
            ' Get All Data into an Array
            While dr.Read
                ' A new array is needed per row: arrAllData keeps references, so reusing one array
                ' would leave every entry holding the last row's values.
                ReDim AllData(dr.FieldCount - 1)
                dr.GetValues(AllData)
                arrAllData.Add(AllData)
                AllData = Nothing
            End While

            ' The reader is closed before any record is built, so the user lookups in GetObject,
            ' which get the same DBWork connection, do not run while this reader is open.
            dr.Close()
            If prg Is Nothing = False Then
                prg.Maximum = arrAllData.Count
                prg.Value = 0
            End If
            Dim KetQua As DATA_FOLogKeyCard_CLS
            Dim Data As Object
            For Each Data In arrAllData
                ' Load Object from Data
                If GetObject(KetQua, Data) = False Then
                    ' A failed row ends the load with LoadAll False. Records already added are
                    ' kept, and the progress bar stays where it stopped.
                    Exit Function
                End If
                ' Add to current Collection
                Add(KetQua)
                If prg Is Nothing = False Then
                    prg.Value = prg.Value + 1
                End If
                KetQua = Nothing
            Next
            If prg Is Nothing = False Then
                prg.Value = 0
            End If
            LoadAll = True
        Catch ex As Exception
            ' The reader is closed here only when the error came while it was still open; on
            ' success it was closed earlier.
            If dr Is Nothing = False AndAlso dr.IsClosed = False Then
                dr.Close()
            End If
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Follows the same flow as the SQL LoadAll, but over ACCWork with the Access GetObject and
    ''' with no progress bar; IsAccess only selects the overload.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim cm As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader = Nothing
        Try
            cm.CommandText = Me.TableName & "_Load_All"
            cm.Connection = ACCWork
            cm.CommandType = CommandType.StoredProcedure
            dr = cm.ExecuteReader
            Dim arrAllData As New ArrayList
            Dim AllData() As Object
            ' Get All Data into an Array
            While dr.Read
                ReDim AllData(dr.FieldCount - 1)
                dr.GetValues(AllData)
                arrAllData.Add(AllData)
                AllData = Nothing
            End While

            dr.Close()
            ' Add to current Collection
            Dim KetQua As DATA_FOLogKeyCard_CLS
            Dim Data As Object
            For Each Data In arrAllData
                ' Load Object from Data
                If GetObject(KetQua, Data, True) = False Then Exit Function
                Add(KetQua)
                KetQua = Nothing
            Next
            LoadAll = True
        Catch ex As Exception
            If dr Is Nothing = False AndAlso dr.IsClosed = False Then dr.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Builds a new collection from the parameterless constructor, so it has the default table name
    ''' and none of this collection's connections or settings. Matching records are shared, not
    ''' copied, and are keyed again by Count. With no match it returns an empty collection; on an
    ''' error it returns Nothing.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As DATA_FOLogKeyCard_COLL
        Try
            FindAllChildrent = New DATA_FOLogKeyCard_COLL()
            Dim mObj As DATA_FOLogKeyCard_CLS
            For Each mObj In mCol.Values
                If mObj.Parent = ParentID Then
                    FindAllChildrent.Add(mObj)
                End If
            Next
            Return FindAllChildrent
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByParent(ByRef Parent As DATA_FOLogKeyCard_CLS.LockStatus, Optional ByRef prg As Object = Nothing) As Boolean
        Dim cm As New SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader = Nothing
        Try
            cm.CommandText = Me.TableName & "_Load_ByParent"
            cm.Connection = DBWork
            cm.Parameters.AddWithValue("@mvarParent", Parent)
            cm.CommandType = CommandType.StoredProcedure
            dr = cm.ExecuteReader
            Dim arrAllData As New ArrayList
            Dim AllData() As Object
            ' Get All Data into an Array
            While dr.Read
                ReDim AllData(dr.FieldCount - 1)
                dr.GetValues(AllData)
                arrAllData.Add(AllData)
                AllData = Nothing
            End While
            dr.Close()
            If prg Is Nothing = False Then
                prg.Maximum = arrAllData.Count
                prg.Value = 0
            End If
            Dim KetQua As DATA_FOLogKeyCard_CLS
            Dim Data As Object
            For Each Data In arrAllData
                ' Load Object from Data
                If GetObject(KetQua, Data) = False Then
                    Exit Function
                End If
                ' Add to current Collection
                Add(KetQua)
                If prg Is Nothing = False Then
                    prg.Value = prg.Value + 1
                End If
                KetQua = Nothing
            Next
            If prg Is Nothing = False Then
                prg.Value = 0
            End If
            LoadByParent = True
        Catch ex As Exception
            If dr Is Nothing = False AndAlso dr.IsClosed = False Then
                dr.Close()
            End If
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access form of LoadByParent: it takes Parent as an Integer, reads over ACCWork and has no
    ''' progress bar.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim cm As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader = Nothing
        Try
            cm.CommandText = Me.TableName & "_Load_ByParent"
            cm.Connection = ACCWork
            cm.Parameters.AddWithValue("@mvarParent", Parent)
            cm.CommandType = CommandType.StoredProcedure
            dr = cm.ExecuteReader
            Dim arrAllData As New ArrayList
            Dim AllData() As Object
            ' Get All Data into an Array
            While dr.Read
                ReDim AllData(dr.FieldCount - 1)
                dr.GetValues(AllData)
                arrAllData.Add(AllData)
                AllData = Nothing
            End While

            dr.Close()
            ' Add to current Collection
            Dim KetQua As DATA_FOLogKeyCard_CLS
            Dim Data As Object
            For Each Data In arrAllData
                ' Load Object from Data
                If GetObject(KetQua, Data, True) = False Then Exit Function
                Add(KetQua)
                KetQua = Nothing
            Next
            LoadByParent = True
        Catch ex As Exception
            If dr Is Nothing = False AndAlso dr.IsClosed = False Then dr.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Deletes each record through its own storage according to its DataIOMethod, then clears the
    ''' whole collection. A record with any other DataIOMethod is not deleted from storage but is
    ''' still dropped from the collection. If a record's Delete throws, the loop stops, RemoveAll is
    ''' skipped and the method returns False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim KetQua As DATA_FOLogKeyCard_CLS
        Try
            ' Walking the enumerator is fine here because nothing is removed until the loop ends;
            ' RemoveAll afterwards avoids changing the SortedList while it is being walked.
            Dim mEnum As IDictionaryEnumerator = mCol.GetEnumerator
            While mEnum.MoveNext
                KetQua = mEnum.Value
                If KetQua.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    KetQua.Delete(True)
                ElseIf KetQua.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    KetQua.Delete()
                End If
            End While
            RemoveAll()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Saves each record according to its own DataIOMethod, Access or SQL Server; records with
    ''' other methods are skipped. Save returns True even when a record's own Save reports False,
    ''' since those results are not checked.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim ObjKQ As DATA_FOLogKeyCard_CLS
        Try
            Dim mEnum As IDictionaryEnumerator = mCol.GetEnumerator
            While mEnum.MoveNext
                ObjKQ = mEnum.Value
                If ObjKQ.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    ObjKQ.Save(True)
                ElseIf ObjKQ.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    ObjKQ.Save()
                End If
            End While
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Looks up by key; a missing key gives Nothing rather than an error, as SortedList does. A
    ''' call with an Integer argument binds to the positional overload below, so an integer key must
    ''' be passed as Object to reach this one.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As DATA_FOLogKeyCard_CLS
        Get
            Try
                Item = mCol(vntIndexKey)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get

    End Property
    ''' <summary>
    ''' Returns the record at zero-based position nPos in ascending key order by walking the
    ''' enumerator. For example, with keys 3, 7 and 9, Item(1) returns the record keyed 7. A
    ''' position outside 0 to Count-1 gives Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As DATA_FOLogKeyCard_CLS
        Get
            Dim pos As Integer
            Dim obj As DATA_FOLogKeyCard_CLS
            Try
                For Each obj In Me
                    If pos = nPos Then
                        Return obj
                    End If
                    pos = pos + 1
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property
    ''' <summary>
    ''' Yields the records themselves, not key/value pairs, in key order; this is what For Each over
    ''' the collection sees.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function

    ''' <summary>
    ''' Removes by the record's Count value, matching the one-argument Add; SortedList ignores a key
    ''' that is not present.
    ''' </summary>
    Public Sub Remove(ByRef mObj As DATA_FOLogKeyCard_CLS)
        Try
            mCol.Remove(mObj.Count)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Pairs with Add(obj, True) and removes by the record's ID; the KeyID flag is not read.
    ''' </summary>
    Public Sub Remove(ByRef mObj As DATA_FOLogKeyCard_CLS, _
                ByRef KeyID As Boolean)
        Try
            mCol.Remove(mObj.ID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the entry whose key equals ColCount, the kind of numeric key the next-key Add
    ''' overload assigns; the record argument is not read.
    ''' </summary>
    Public Sub Remove(ByRef mObj As DATA_FOLogKeyCard_CLS, _
                ByRef ColCount As Integer)
        Try
            mCol.Remove(ColCount)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub New()
        MyBase.New()
        MyBase.TableName = "DATA_FOLogKeyCard"
    End Sub
    ''' <summary>
    ''' The table name starts as the default and is then replaced by Table, so Table decides the
    ''' procedure names and the name handed to each record.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        MyBase.TableName = "DATA_FOLogKeyCard"
        MyBase.TableName = Table
    End Sub
    ''' <summary>
    ''' Clears the combo box, then fills it with the record objects themselves in key order; what
    ''' each item displays is the record's ToString.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim KetQua As DATA_FOLogKeyCard_CLS
            For Each KetQua In mCol.Values
                cbShow.Items.Add(KetQua)
                KetQua = Nothing
            Next
            ShowToComboBox = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Searches linearly in key order and returns the first record with that ID, or Nothing when
    ''' none matches; it works whichever key the records were added under.
    ''' </summary>
    Public Function FindByID(ByRef ID As Integer) As DATA_FOLogKeyCard_CLS
        Dim KetQua As DATA_FOLogKeyCard_CLS
        Try
            For Each KetQua In Me
                If KetQua.ID = ID Then
                    FindByID = KetQua
                    GoTo JLast
                End If
            Next
JLast:
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Only empties the collection in memory; nothing is deleted from storage.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' Unlike Save(), this passes the IsAccess flag to every record unchanged, whatever that
    ''' record's DataIOMethod.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim kq As DATA_FOLogKeyCard_CLS
        Try
            For Each kq In Me
                kq.Save(IsAccess)
            Next
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Iterates over a copy of the values because Remove changes mCol, and changing a SortedList
    ''' while enumerating it throws. Each record is removed by its Count key after its Delete call.
    ''' An error stops the loop and leaves the remaining records held.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim kq As DATA_FOLogKeyCard_CLS
        Try
            For Each kq In New ArrayList(mCol.Values)
                kq.Delete(IsAccess)
                Remove(kq)
            Next
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
End Class
