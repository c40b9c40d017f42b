' Keeps a set of DATA_FOMember_Cls records in memory and moves them to and from the database.
' Either LoadAll overload runs the stored procedure named TableName & "_Load_All", through the SQL
' Server connection DBWork or the OleDb connection ACCWork. It buffers every row, then turns each
' one into a record with the matching GetObject overload and files it with Add(mObj). Save and
' Delete pass each held record on to its own Save or Delete. Errors are caught and shown in a
' message box, not rethrown, so a Boolean function that fails returns False and a property that
' fails returns Nothing.
Imports FentaNor.ZENLETECEnumData
Public Class DATA_FOMember_Coll
	Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable
#Region "vDeclares"
    ''' <summary>
    ''' Records are stored by key, and the key type depends on which Add or Remove overload is used.
    ''' Because SortedList orders its keys, any new key must be comparable with the keys already
    ''' held. Enumeration, positional Item and ShowToComboBox all follow ascending key order.
    ''' </summary>
    Private mCol As New SortedList
    Public Property IsSaveInput As Boolean
    Public Property NguoiDung As BNH_SECURYTY05.BSNguoiDung
    ''' <summary>
    ''' GetObject copies this to each new record only when it is not Nothing, so otherwise the
    ''' record keeps its own default.
    ''' </summary>
    Public Property ReportFileName As String
    ''' <summary>
    ''' When set, these three names override the table of the related MemberType, NguoiDung and
    ''' NguoiDung2 objects that GetObject loads. When left as Nothing, those objects keep their own
    ''' table names.
    ''' </summary>
    Public Property TableNameMemberType As String
    Public Property TableNameNguoiDung As String
    Public Property TableNameNguoiDung2 As String
#End Region
    ''' <summary>
    ''' Keys the record by its Count value, the same key that Remove(mObj) uses. A duplicate key
    ''' makes SortedList throw; the error is shown and the record is not added.
    ''' </summary>
    Public Sub Add(ByRef mObj As DATA_FOMember_Cls)
        Try
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Add(ByRef mObj As DATA_FOMember_Cls, ByRef ColCount As Integer)
        Try
            ' The key is one past the highest key, e.g. with keys 0, 1, 2 held the new key is 3,
            ' also after a Remove.
            Dim nNext As Integer = 0
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the record under any caller-chosen key. Remove(Key) takes it out again.
    ''' </summary>
    Public Sub Add(ByRef mObj As DATA_FOMember_Cls, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keys the record by its database ID, so Item(CObj(id)) or Remove(mObj, True) can reach it
    ''' later. The Boolean value itself is never read; only this overload's signature matters. Two
    ''' records with the same ID cannot both be held.
    ''' </summary>
    Public Sub Add(ByRef mObj As DATA_FOMember_Cls, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a record from one OleDb row. It reads columns by position 0 to 46, so the stored
    ''' procedure's column order must match these indexes exactly. mObj is replaced through ByRef;
    ''' the IsAccess argument only selects this overload.
    ''' </summary>
    Private Function GetObject(ByRef mObj As DATA_FOMember_Cls, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New DATA_FOMember_Cls
            mObj.ACCWork = ACCWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            If Not ReportFileName Is Nothing Then mObj.ReportFileName = ReportFileName

            ' Each field uses IIf to fall back to 0, "" or the 1900 date text when the column
            ' holds DBNull.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Guid = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(2)), mRow(2), 0)
            mObj.ParentGuid = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.Guest = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.GuestGuid = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.KhachHang = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.KhachHangGuid = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.Code = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.Name = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
            mObj.FullName = IIf(Not IsDBNull(mRow(10)), mRow(10), "")
            ' Only the ID of the member type is taken from the row; the rest of that object is
            ' filled by the Load call further down.
            mObj.MemberType.ID = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
            mObj.MemberTypeGuid = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.JointDate = IIf(Not IsDBNull(mRow(13)), mRow(13), "#1/1/1900#")
            mObj.ValidDate = IIf(Not IsDBNull(mRow(14)), mRow(14), "#1/1/1900#")
            mObj.Passport = IIf(Not IsDBNull(mRow(15)), mRow(15), "")
            mObj.PassportDate = IIf(Not IsDBNull(mRow(16)), mRow(16), "#1/1/1900#")
            mObj.Address = IIf(Not IsDBNull(mRow(17)), mRow(17), "")
            mObj.Address2 = IIf(Not IsDBNull(mRow(18)), mRow(18), "")
            mObj.GeoAddress = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)
            mObj.Mobile = IIf(Not IsDBNull(mRow(20)), mRow(20), "")
            mObj.Mobile2 = IIf(Not IsDBNull(mRow(21)), mRow(21), "")
            mObj.Phone = IIf(Not IsDBNull(mRow(22)), mRow(22), "")
            mObj.Language = IIf(Not IsDBNull(mRow(23)), mRow(23), 0)
            mObj.Birthday = IIf(Not IsDBNull(mRow(24)), mRow(24), "#1/1/1900#")
            mObj.TotalPoint = IIf(Not IsDBNull(mRow(25)), mRow(25), 0)
            mObj.TotalRevenue = IIf(Not IsDBNull(mRow(26)), mRow(26), 0)
            mObj.WifeName = IIf(Not IsDBNull(mRow(27)), mRow(27), "")
            mObj.BirthdayWife = IIf(Not IsDBNull(mRow(28)), mRow(28), "#1/1/1900#")
            mObj.Notes = IIf(Not IsDBNull(mRow(29)), mRow(29), "")
            mObj.Flag = IIf(Not IsDBNull(mRow(30)), mRow(30), 0)
            mObj.Flag2 = IIf(Not IsDBNull(mRow(31)), mRow(31), 0)
            mObj.Flag3 = IIf(Not IsDBNull(mRow(32)), mRow(32), "")
            mObj.Flag4 = IIf(Not IsDBNull(mRow(33)), mRow(33), "")
            mObj.Email = IIf(Not IsDBNull(mRow(34)), mRow(34), "")
            mObj.WifeEmail = IIf(Not IsDBNull(mRow(35)), mRow(35), "")
            mObj.Facebook = IIf(Not IsDBNull(mRow(36)), mRow(36), "")
            mObj.Twitter = IIf(Not IsDBNull(mRow(37)), mRow(37), "")
            mObj.GooglePlus = IIf(Not IsDBNull(mRow(38)), mRow(38), "")
            mObj.LinkedIn = IIf(Not IsDBNull(mRow(39)), mRow(39), "")
            mObj.Instagram = IIf(Not IsDBNull(mRow(40)), mRow(40), "")
            mObj.Avatar = IIf(Not IsDBNull(mRow(41)), mRow(41), 0)
            mObj.TotalPoint2 = IIf(Not IsDBNull(mRow(42)), mRow(42), 0)
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(43)), mRow(43), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(44)), mRow(44), "#1/1/1900#")
            mObj.NguoiDung2.ID = IIf(Not IsDBNull(mRow(45)), mRow(45), 0)
            mObj.TGTN2 = IIf(Not IsDBNull(mRow(46)), mRow(46), "#1/1/1900#")

            ' The related objects are given the same connection and IO method as the collection,
            ' then each is loaded with Load(True). Here each is loaded even when its ID fell back
            ' to 0.
            mObj.MemberType.ACCWork = ACCWork
            mObj.MemberType.DataIOMethod = DataIOMethod
            If Not TableNameMemberType Is Nothing Then mObj.MemberType.TableName = TableNameMemberType
            mObj.MemberType.Load(True)
            mObj.NguoiDung.ACCWork = ACCWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            If Not TableNameNguoiDung Is Nothing Then mObj.NguoiDung.TableName = TableNameNguoiDung
            mObj.NguoiDung.Load(True)
            mObj.NguoiDung2.ACCWork = ACCWork
            mObj.NguoiDung2.DataIOMethod = DataIOMethod
            If Not TableNameNguoiDung2 Is Nothing Then mObj.NguoiDung2.TableName = TableNameNguoiDung2
            mObj.NguoiDung2.Load(True)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' SQL Server version of the row mapping. It uses the same column positions 0 to 46, but it
    ''' handles the avatar differently and loads related objects only when their IDs are positive.
    ''' </summary>
    Private Function GetObject(ByRef mObj As DATA_FOMember_Cls, ByRef mRow As Object) As Boolean
        Try
            mObj = New DATA_FOMember_Cls
            mObj.DBWork = DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title
            If Not ReportFileName Is Nothing Then mObj.ReportFileName = ReportFileName

            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Guid = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(2)), mRow(2), 0)
            mObj.ParentGuid = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.Guest = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.GuestGuid = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.KhachHang = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.KhachHangGuid = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.Code = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.Name = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
            mObj.FullName = IIf(Not IsDBNull(mRow(10)), mRow(10), "")
            mObj.MemberType.ID = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)
            mObj.MemberTypeGuid = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.JointDate = IIf(Not IsDBNull(mRow(13)), mRow(13), "#1/1/1900#")
            mObj.ValidDate = IIf(Not IsDBNull(mRow(14)), mRow(14), "#1/1/1900#")
            mObj.Passport = IIf(Not IsDBNull(mRow(15)), mRow(15), "")
            mObj.PassportDate = IIf(Not IsDBNull(mRow(16)), mRow(16), "#1/1/1900#")
            mObj.Address = IIf(Not IsDBNull(mRow(17)), mRow(17), "")
            mObj.Address2 = IIf(Not IsDBNull(mRow(18)), mRow(18), "")
            mObj.GeoAddress = IIf(Not IsDBNull(mRow(19)), mRow(19), 0)
            mObj.Mobile = IIf(Not IsDBNull(mRow(20)), mRow(20), "")
            mObj.Mobile2 = IIf(Not IsDBNull(mRow(21)), mRow(21), "")
            mObj.Phone = IIf(Not IsDBNull(mRow(22)), mRow(22), "")
            mObj.Language = IIf(Not IsDBNull(mRow(23)), mRow(23), 0)
            mObj.Birthday = IIf(Not IsDBNull(mRow(24)), mRow(24), "#1/1/1900#")
            mObj.TotalPoint = IIf(Not IsDBNull(mRow(25)), mRow(25), 0)
            mObj.TotalRevenue = IIf(Not IsDBNull(mRow(26)), mRow(26), 0)
            mObj.WifeName = IIf(Not IsDBNull(mRow(27)), mRow(27), "")
            mObj.BirthdayWife = IIf(Not IsDBNull(mRow(28)), mRow(28), "#1/1/1900#")
            mObj.Notes = IIf(Not IsDBNull(mRow(29)), mRow(29), "")
            mObj.Flag = IIf(Not IsDBNull(mRow(30)), mRow(30), 0)
            mObj.Flag2 = IIf(Not IsDBNull(mRow(31)), mRow(31), 0)
            mObj.Flag3 = IIf(Not IsDBNull(mRow(32)), mRow(32), "")
            mObj.Flag4 = IIf(Not IsDBNull(mRow(33)), mRow(33), "")
            mObj.Email = IIf(Not IsDBNull(mRow(34)), mRow(34), "")
            mObj.WifeEmail = IIf(Not IsDBNull(mRow(35)), mRow(35), "")
            mObj.Facebook = IIf(Not IsDBNull(mRow(36)), mRow(36), "")
            mObj.Twitter = IIf(Not IsDBNull(mRow(37)), mRow(37), "")
            mObj.GooglePlus = IIf(Not IsDBNull(mRow(38)), mRow(38), "")
            mObj.LinkedIn = IIf(Not IsDBNull(mRow(39)), mRow(39), "")
            mObj.Instagram = IIf(Not IsDBNull(mRow(40)), mRow(40), "")
            ' Column 41 holds image bytes that are decoded into an Image. When the column is
            ' DBNull, Avatar is left untouched. Bytes that are not a valid image raise an error,
            ' which makes GetObject return False so LoadAll skips that row.
            If Not IsDBNull(mRow(41)) Then mObj.Avatar = Image.FromStream(New IO.MemoryStream(CType(mRow(41), Byte())))
            mObj.TotalPoint2 = IIf(Not IsDBNull(mRow(42)), mRow(42), 0)
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(43)), mRow(43), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(44)), mRow(44), "#1/1/1900#")
            mObj.NguoiDung2.ID = IIf(Not IsDBNull(mRow(45)), mRow(45), 0)
            mObj.TGTN2 = IIf(Not IsDBNull(mRow(46)), mRow(46), "#1/1/1900#")

            mObj.MemberType.DBWork = DBWork
            mObj.MemberType.DataIOMethod = DataIOMethod
            If Not TableNameMemberType Is Nothing Then mObj.MemberType.TableName = TableNameMemberType
            ' The load is skipped for IDs of 0 or less. A DBNull column falls back to 0 and is
            ' therefore never looked up.
            If mObj.MemberType.ID > 0 Then
                mObj.MemberType.Load()
            End If
            mObj.NguoiDung.DBWork = DBWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            If Not TableNameNguoiDung Is Nothing Then mObj.NguoiDung.TableName = TableNameNguoiDung
            If mObj.NguoiDung.ID > 0 Then
                mObj.NguoiDung.Load()
            End If
            mObj.NguoiDung2.DBWork = DBWork
            mObj.NguoiDung2.DataIOMethod = DataIOMethod
            If Not TableNameNguoiDung2 Is Nothing Then mObj.NguoiDung2.TableName = TableNameNguoiDung2
            If mObj.NguoiDung2.ID > 0 Then
                mObj.NguoiDung2.Load()
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads every row from SQL Server and appends the records to whatever the collection already
    ''' holds. prg is late bound, so any object with Maximum and Value members works, such as a
    ''' ProgressBar.
    ''' </summary>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean
        Dim mSQL As String
        Dim cmd As New SqlClient.SqlCommand
        Dim Reader As SqlClient.SqlDataReader
        Dim mObj As DATA_FOMember_Cls
        Dim ArrKQ As ArrayList
        Dim mRow As Object
        Dim xArr() As Object
        Try
            mSQL = TableName & "_Load_All"
            cmd.CommandText = mSQL
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure
            Reader = cmd.ExecuteReader
            ArrKQ = New ArrayList
            Do While Reader.Read
                ' ReDim creates a new array on each pass, so every buffered row keeps its own
                ' values. For example, three rows leave ArrKQ with three separate arrays.
                ReDim xArr(Reader.FieldCount - 1)
                Reader.GetValues(xArr)
                ArrKQ.Add(xArr)
                xArr = Nothing
            Loop
            ' The reader is closed before any record is built. GetObject hands the same DBWork
            ' connection to the related objects it loads, so those loads never run while this
            ' reader is still open.
            Reader.Close()
            If Not prg Is Nothing Then
                ' The bar's range equals the row count. It steps once per row, even when GetObject
                ' fails, and is reset to 0 at the end.
                prg.Maximum = ArrKQ.Count
                prg.Value = 0
            End If
            For Each mRow In ArrKQ
                If GetObject(mObj, mRow) Then Call Add(mObj)
                If Not prg Is Nothing Then prg.Value += 1
                ' mObj is cleared after each row, so a failed GetObject cannot leave an earlier
                ' record to be added again.
                mObj = Nothing
            Next
            If Not prg Is Nothing Then prg.Value = 0

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This closes the reader if an error struck while it was still open. On the normal
            ' path it was already closed after the read loop.
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of LoadAll that reads through ACCWork. It maps each row with the
    ''' three-argument GetObject and shows no progress.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim mSQL As String
        Dim cmd As New OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim mObj As DATA_FOMember_Cls
        Dim ArrKQ As ArrayList
        Dim mRow As Object
        Dim xArr() As Object
        Try
            mSQL = TableName & "_Load_All"
            cmd.CommandText = mSQL
            cmd.Connection = ACCWork
            cmd.CommandType = CommandType.StoredProcedure
            Reader = cmd.ExecuteReader
            ArrKQ = New ArrayList
            Do While Reader.Read
                ReDim xArr(Reader.FieldCount - 1)
                Reader.GetValues(xArr)
                ArrKQ.Add(xArr)
                xArr = Nothing
            Loop
            Reader.Close()
            For Each mRow In ArrKQ
                If GetObject(mObj, mRow, True) Then Call Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Deletes each held record in the way its own DataIOMethod selects, then clears the
    ''' collection. A record with any other IO method is not deleted in the database but is still
    ''' dropped from memory. If one delete throws, records deleted before it stay deleted, the
    ''' collection is not cleared, and False is returned.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim myDel As DATA_FOMember_Cls
            Dim myEnum As IDictionaryEnumerator
            myEnum = mCol.GetEnumerator
            Do While myEnum.MoveNext
                myDel = myEnum.Value
                If myDel.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    myDel.Delete(True)
                ElseIf myDel.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    myDel.Delete()
                End If
            Loop
            Call RemoveAll()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same per-record dispatch as Delete: Save(True) for Access query IO, Save() for SQL
    ''' Server, and nothing for any other method. An error stops the loop, so records after it are
    ''' not saved.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim myMember As DATA_FOMember_Cls
            Dim myEnum As IDictionaryEnumerator
            myEnum = mCol.GetEnumerator
            Do While myEnum.MoveNext
                myMember = myEnum.Value
                If myMember.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    myMember.Save(True)
                ElseIf myMember.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    myMember.Save()
                End If
            Loop
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a record by key. A missing key gives Nothing. An Integer argument binds to the
    ''' positional overload below, not to this one, so an integer key must be passed as Object to
    ''' reach this lookup.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As DATA_FOMember_Cls
        Get
            Try
                Item = CType(mCol.Item(vntIndexKey), DATA_FOMember_Cls)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns the record at a zero-based position in key order by walking the enumerator. For
    ''' example, with keys 3, 7 and 9, position 1 gives the record under key 7. A position outside
    ''' the range returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As DATA_FOMember_Cls
        Get
            Try
                Dim nIndex As Integer
                For Each pObj As DATA_FOMember_Cls In Me
                    If (nIndex = nPos) Then
                        Return (pObj)
                    End If
                    nIndex += 1
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property

    ''' <summary>
    ''' Yields the stored records themselves, not key/value pairs, in ascending key order. This is
    ''' why For Each loops over Me can cast each item to DATA_FOMember_Cls.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function

    ''' <summary>
    ''' Removes the entry whose key is the record's Count, which pairs with Add(mObj). If the record
    ''' was added under another key, nothing matches, and SortedList ignores a key it does not hold.
    ''' </summary>
    Public Sub Remove(ByRef mObj As DATA_FOMember_Cls)
        Try
            mCol.Remove(mObj.Count)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pairs with Add(mObj, KeyID) and removes the entry keyed by the record's ID.
    ''' </summary>
    Public Sub Remove(ByRef mObj As DATA_FOMember_Cls, ByRef KeyID As Boolean)
        Try
            mCol.Remove(mObj.ID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes whatever entry is stored under the key ColCount.
    ''' </summary>
    Public Sub Remove(ByRef mObj As DATA_FOMember_Cls, ByRef ColCount As Integer)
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
        MyBase.TableName = "DATA_FOMember"
    End Sub
    ''' <summary>
    ''' The default table name is set first and then replaced by Table, so the given name is what
    ''' LoadAll and the records use.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.TableName = "DATA_FOMember"
        MyBase.TableName = Table
    End Sub

    ''' <summary>
    ''' Fills the combo box with the record objects themselves, in key order, after clearing its old
    ''' items. The text each item shows therefore comes from the record's own display settings.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Dim mClass As DATA_FOMember_Cls
        Try
            cbShow.Items.Clear()
            For Each mClass In mCol.Values
                cbShow.Items.Add(mClass)
                mClass = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Scans the records in key order and returns the first one whose ID matches. If none matches,
    ''' it returns Nothing. It works whatever key the records were added under.
    ''' </summary>
    Public Function FindByID(ByRef ID As Integer) As DATA_FOMember_Cls
        Try
            For Each pPerson As DATA_FOMember_Cls In Me
                If pPerson.ID = ID Then
                    FindByID = pPerson
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Empties only the in-memory list; nothing is written to the database.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub

    ''' <summary>
    ''' Passes the same IsAccess flag to every record, whatever that record's DataIOMethod says. An
    ''' error stops the remaining saves.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            For Each ColClass As DATA_FOMember_Cls In Me
                ColClass.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            ' The values are copied into a new ArrayList first, because Remove changes mCol during
            ' the loop. Enumerating mCol directly would throw once it was modified.
            ' Remove(ColClass) takes out only entries keyed by the record's Count.
            For Each ColClass As DATA_FOMember_Cls In New ArrayList(mCol.Values)
                ColClass.Delete(IsAccess)
                Remove(ColClass)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
