''' <summary>
''' Holds one record made of an integer ID and a text description, plus a shared counter that each
''' constructor increments for every instance created. The second constructor also sets the
''' inherited TableName. Load and Save come in two forms: one with no arguments and one taking an
''' IsAccess flag by reference. Each reports success by returning True inside a Try block, and its
''' Catch shows the full exception text in a message box.
''' </summary>
Public Class BLDiaChi
    Inherits ZENLETECBaseDataClass
    Private Shared mintCount As Integer
    Private mvarID As Integer
    Private mvarDienGiai As String = ""

#Region "property"
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property
    Public Property DienGiai() As String
        Get
            DienGiai = mvarDienGiai
        End Get
        Set(ByVal Value As String)
            mvarDienGiai = Value
        End Set
    End Property



#End Region

#Region "method"
#Region "load"
    Public Overloads Function Load() As Boolean
        Try

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
#End Region

#Region "save"
    Public Overloads Function Save() As Boolean
        Try


            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
#End Region


    Public Overloads Function Load(ByRef IsAccess As Boolean) As Boolean
        Try

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
    Public Overloads Function Save(ByRef IsAccess As Boolean) As Boolean
        Try


            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
#End Region

#Region "Init"
    Public Sub New()
        mintCount += 1
    End Sub
    Public Sub New(ByVal Table As String)
        mintCount += 1
        Me.TableName = Table
    End Sub
#End Region

End Class
