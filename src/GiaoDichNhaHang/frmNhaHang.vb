Option Strict Off
Option Explicit On
Imports BaseKhoHangV50
''' <summary>
''' Dialog that either keeps taking restaurant records or just confirms one.
''' </summary>
Friend Class frmNhaHang
	Inherits System.Windows.Forms.Form
	'Mot bien toan cuc kieu BFOCol
	Dim mvarCol As BFOColNhaHang
	Dim mvarInputData As Boolean 
	' Mot bien toan cuc kieu BFO
	Dim mvarObjCurrent As BFONhaHang
	''' <summary>
	''' When True, each record is saved as soon as it is entered, not just collected.
	''' </summary>
	Dim mvarIsSaveInput As Boolean 'Luu dong thoi khi nhap lieu

	Public Sub New()
		InitializeComponent()
	End Sub

	Public Property IsSaveInput() As Boolean
		Get
			IsSaveInput = mvarIsSaveInput
		End Get
		Set(ByVal value As Boolean)
			mvarIsSaveInput = value
		End Set
	End Property

	Public Property mObject() As BFONhaHang
		Get
			mObject = mvarObjCurrent
		End Get
		Set(ByVal Value As BFONhaHang)
			mvarObjCurrent = Value
		End Set
	End Property

	Private Function CheckValid() As Boolean
		CheckValid = True
	End Function

	Public Property Col() As BFOColNhaHang
		Get
			Col = mvarCol
		End Get
		Set(ByVal Value As BFOColNhaHang)
			mvarCol = Value
		End Set
	End Property
    'Thuoc tinh de xac dinh la nhap du lieu
    Public Property InputData() As Boolean
        Get
            InputData = mvarInputData
        End Get
        Set(ByVal Value As Boolean)
            mvarInputData = Value
        End Set
    End Property

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' ghi vao database
        If CheckValid() Then
            'Neu la nhap du lieu thi them vao du lieu
            If (mvarInputData) Then
                ' Them vao co
                ' Lay gia tri tu field vao bien
                mvarObjCurrent.TakeObject()
                ' Sau do them vao co
                ' Gan cac thuoc tinh phu
                mvarObjCurrent.DBWork = mvarCol.DBWork
                ' Copied from the collection before Save, which runs next with these settings.
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.TableName = mvarCol.TableName
                mvarObjCurrent.Title = mvarCol.Title
                mvarObjCurrent.ReportFileName = mvarCol.ReportFileName

                If mvarIsSaveInput Then
                    mvarObjCurrent.Save()
                End If
                ' Added only after Save returns, so a Save that throws leaves the record out of
                ' the collection.
                mvarCol.Add(mvarObjCurrent)
                'Gan lai du lieu cua bien moi


                ' Xoa du kieu trong form
                mvarObjCurrent = New BFONhaHang(mvarCol.TableName)
                ' A fresh object for the next entry, so the record just added to the collection is
                ' not overwritten.
                mvarObjCurrent.DBWork = mvarCol.DBWork
                mvarObjCurrent.ACCWork = mvarCol.ACCWork
                mvarObjCurrent.DataIOMethod = mvarCol.DataIOMethod
                mvarObjCurrent.Title = mvarCol.Title
                mvarObjCurrent.TableName = mvarCol.TableName
                ' ShowObject takes no form argument, so the controls are handed over first.
                mvarObjCurrent.SetControlToObject(Me)

                mvarObjCurrent.ShowObject()

                ' Cho nhom lenh vao de nhap tiep
                cmdOk.Enabled = False
                cmdCancel.Enabled = False
            Else
                ' Nguoc lai thi dong form
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shown only in entry mode; it closes with OK after records have been added.
    ''' </summary>
    Private Sub cmdNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNone.Click
        ' Neu nguoc lai thi dong form
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Bo qua form
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmNhaHang_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Make button Ok to defaul to enter the data
        cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' With cmdNone hidden, Ok takes Cancel's spot and Cancel takes cmdNone's, so the row
            ' has no gap; Ok must move before Cancel does.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

    Function PrepareControls() As Boolean
        Try
            PrepareControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObject.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
