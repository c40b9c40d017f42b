''' <summary>
''' A dialog for entering a from-date and to-date pair (txtTuNgay, txtDenNgay), which can also serve
''' as a confirm box. OK first runs CheckValid in both modes. In input mode it then builds a
''' BLQuaTrinh1 from the controls, links it to mObject's ID, saves it, adds it to Col and keeps the
''' form open for the next entry. Otherwise OK closes with DialogResult.OK. Col must be set before
''' OK is pressed, because CheckValid uses Col.Title as its message caption. InputData must be set
''' before the form loads.
''' </summary>
Friend Class frmQuaTrinh1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private mvarCol As BLColQuaTrinh1
    Public Property Col() As BLColQuaTrinh1
        Get
            Col = mvarCol
        End Get
        Set(ByVal Value As BLColQuaTrinh1)
            mvarCol = Value
        End Set
    End Property

    Private mvarInputData As Boolean
    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property
    Private mvarObjParent As BLQuaTrinh1
    Public Property mObject() As BLQuaTrinh1
        Get
            mObject = mvarObjParent
        End Get
        Set(ByVal value As BLQuaTrinh1)
            mvarObjParent = value
        End Set
    End Property


    ''' <summary>
    ''' Checks TuNgay before DenNgay and reports only the first problem, with Col.Title as the
    ''' caption. Each field must be non-blank and parse with CDate. For example, TuNgay "abc" makes
    ''' CDate throw, so the message "TuNgay sai" appears and DenNgay is never examined.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Dim sError As String
        Dim dTemp As Date

        If txtTuNgay.Text.Trim = "" Then
            sError = lblTuNgay.Text & "  ch­a cã!"
        Else
            Try
                dTemp = CDate(txtTuNgay.Text.Trim)
            Catch ex As Exception
                sError = "TuNgay sai"
                GoTo ERR_Renamed
            End Try
            If txtDenNgay.Text.Trim = "" Then
                sError = lblDenNgay.Text & "  ch­a cã!"
            Else
                Try
                    dTemp = CDate(txtDenNgay.Text.Trim)
                Catch ex As Exception
                    sError = "DenNgay sai"
                    GoTo ERR_Renamed
                End Try
                ' The success path exits here so it never reaches the error label below.
                CheckValid = True
                Exit Function
            End If
        End If

' Reached by GoTo when a date fails to parse, or by falling through when a field is blank.
ERR_Renamed:
        MessageBox.Show(sError, Col.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        CheckValid = False
    End Function

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim objT As BLQuaTrinh1

        ' Validation runs even when not in input mode, so a plain confirmation also needs two
        ' valid dates.
        If CheckValid() Then
            If mvarInputData Then
                objT = New BLQuaTrinh1
                objT.SetControlToObject(Me)
                objT.TakeObject()
                objT.DBWork = mvarCol.DBWork
                objT.TableName = mvarCol.TableName
                If Not mObject Is Nothing Then
                    objT.Parent = mObject.ID
                End If
                ' Only a successful save adds the object to Col and clears the controls.
                If objT.Save() Then
                    mvarCol.Add(objT)
                    objT.ResetControls(Me)
                    cmdOk.Enabled = False
                    cmdCancel.Enabled = False
                    txtTuNgay.Select()
                End If
                objT = Nothing
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmQuaTrinh1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdOk.NotifyDefault(True)
        ' OK starts disabled every time the form loads.
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' With None hidden, OK takes Cancel's position and Cancel takes None's.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

End Class
