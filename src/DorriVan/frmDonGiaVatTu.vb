' Lets a user enter a material unit-price record with a date, or just confirm with OK. When
' InputData is True, OK validates the date, builds a BLDonGiaVatTu from the controls, saves it
' with the collection's DBWork and TableName, adds it to Col and clears the form for the next
' entry. Otherwise OK only closes the form. Col and InputData must be set before the form loads.
Imports System.Data.SqlClient
Imports BERP.Client
Imports BERP.ServerCaller
Imports VBReportLib
Friend Class frmDonGiaVatTu
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#End Region
    ''' <summary>
    ''' Fails and shows an error when CDate cannot convert the trimmed date text; the parsed value
    ''' is discarded. The message title reads Col.Title, so Col must be set.
    ''' </summary>
    Private Function CheckValid() As Boolean
        Try
            Dim dtNgayThang As Date = CDate(txtNgayThang.Text.Trim())
        Catch ex As Exception
            Dim ErrMsg As String
            ErrMsg = "NgayThang sai"
            MessageBox.Show(ErrMsg, Col.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function
	Private mvarCol As BLColDonGiaVatTu
	Public Property Col() As BLColDonGiaVatTu
		Get
			Return mvarCol
		End Get
		Set(ByVal Value As BLColDonGiaVatTu)
			mvarCol = Value
		End Set
	End Property
	''' <summary>
	''' Chooses input mode, where OK saves records, over confirm-only mode, where OK just closes.
	''' </summary>
	Private mvarInputData As Boolean
	Public Property InputData() As Boolean
		Get
			Return mvarInputData
		End Get
		Set(ByVal Value As Boolean)
			mvarInputData = Value
		End Set
	End Property
	Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If Not CheckValid() Then Return
		If mvarInputData Then
			Dim ObjDonGiaVatTu As New BLDonGiaVatTu
			ObjDonGiaVatTu.SetControlToObject(Me)
			' The object is filled from the controls before the collection's database handle and
			' table name are copied onto it, and only then saved.
			ObjDonGiaVatTu.TakeObject()
			ObjDonGiaVatTu.DBWork = mvarCol.DBWork
			ObjDonGiaVatTu.TableName = mvarCol.TableName
			If ObjDonGiaVatTu.Save Then
				mvarCol.Add(ObjDonGiaVatTu)
				ObjDonGiaVatTu.ResetControls(Me)
				' Stays disabled until the date box again holds non-blank text.
				cmdOk.Enabled = False
			End If
			ObjDonGiaVatTu = Nothing
		Else
			' No record is saved in this mode.
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
		End If
	End Sub
	Private Sub txtNgayThang_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNgayThang.TextChanged
		' OK is enabled once a date is typed, as in the other entry forms.
		cmdOk.Enabled = txtNgayThang.Text.Trim <> ""
	End Sub
	Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
		' Closes with OK without saving anything.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
	End Sub
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
	End Sub
    Private Sub frmDonGiaVatTu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cmdOk.NotifyDefault(True)
        cmdOk.Enabled = False
        If mvarInputData Then
            cmdNone.Enabled = True
            cmdNone.Visible = True
        Else
            cmdNone.Enabled = False
            cmdNone.Visible = False
            ' With cmdNone hidden, OK takes Cancel's place and Cancel takes cmdNone's place,
            ' closing the gap.
            cmdOk.Location = cmdCancel.Location
            cmdCancel.Location = cmdNone.Location
        End If
    End Sub

End Class
